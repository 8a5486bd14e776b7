' Lists rows of dbo.Penjualan for the current KodePerusahaan within a date range, optionally
' filtered by a detail or customer column, and shows the rows of Penjualan_Details for whichever
' header row is clicked. BtnCari_Click builds and runs the header query into LJual, LJual_Click
' fills LDetail from the focused row's No_Faktur, and LJual_DoubleClick hands that number to the
' Penjualan form. Both queries go through the shared SQL string and the OpenConn/Open helpers.
' Enter-key handlers chain the date and filter controls so a search can be run from the keyboard.
Imports System.Data.SqlClient
Public Class Penjualan_Display
    Dim Arr1 As New ArrayList
    Dim Arr2 As New ArrayList
    Dim Arr3 As New ArrayList
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Column widths are set per index, so LJual must have 17 columns and LDetail 11, matching the
    ''' subitems added in BtnCari_Click and LJual_Click. The filter is disabled on load, so the
    ''' first search is by date range alone.
    ''' </summary>
    Private Sub Display_Data_Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.LJual
            .Columns(0).Width = 124
            .Columns(1).Width = 95
            .Columns(2).Width = 233
            .Columns(3).Width = 44
            .Columns(4).Width = 89
            .Columns(5).Width = 52
            .Columns(6).Width = 242
            .Columns(7).Width = 88
            .Columns(8).Width = 54
            .Columns(9).Width = 73
            .Columns(10).Width = 78
            .Columns(11).Width = 69
            .Columns(12).Width = 77
            .Columns(13).Width = 90
            .Columns(14).Width = 146
            .Columns(15).Width = 144
            .Columns(16).Width = 44
        End With
        With Me.LDetail
            .Columns(0).Width = 358
            .Columns(1).Width = 147
            .Columns(2).Width = 41
            .Columns(3).Width = 73
            .Columns(4).Width = 95
            .Columns(5).Width = 100
            .Columns(6).Width = 100
            .Columns(7).Width = 100
            .Columns(8).Width = 100
            .Columns(9).Width = 105
            .Columns(10).Width = 80
        End With
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        Me.ChkFilter.Checked = False
        CmbKolom.Items.Clear()
        CmbKolom.Enabled = False
        ' Item order matters: BtnCari_Click maps indices 0 to 6 to Penjualan_Details columns and
        ' every later index (Kode_Customer, Nama) to Customers, and the item text is pasted in as
        ' the column name.
        CmbKolom.Items.Add("Kode_Stock_Owner")
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Kode_Barang")
        CmbKolom.Items.Add("Kode_Modal")
        CmbKolom.Items.Add("Kode_Supplier")
        CmbKolom.Items.Add("Kode_Customer")
        CmbKolom.Items.Add("Nama")
        TxtValue.Text = ""
        TxtValue.Enabled = False
    End Sub

    ''' <summary>
    ''' The join to Penjualan_Details returns one row per detail line, so the same No_Faktur can
    ''' arrive several times; the loop keeps only the first of each run.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        LJual.Items.Clear()
        LDetail.Items.Clear()
        SQL = "SELECT dbo.Penjualan.*, dbo.Customers.Nama "
        SQL += "FROM dbo.Penjualan INNER JOIN "
        SQL += "dbo.Customers ON dbo.Penjualan.Kode_Perusahaan = dbo.Customers.Kode_Perusahaan AND dbo.Penjualan.Kode_Kategori = dbo.Customers.Kode_Kategori AND "
        SQL += "dbo.Penjualan.Kode_Customer = dbo.Customers.Kode_Customer "
        SQL += "INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
        SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
        SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        ' The start date is pinned to 00:00:00 and the end date to 23:59:59, so both end days are
        ' included whole; with both pickers on the same day the range spans just that day. If Tgl1
        ' is later than Tgl2, BETWEEN matches nothing.
        SQL += "dbo.Penjualan.Tanggal BETWEEN '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Me.Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        If ChkFilter.Checked Then
            Select Case CmbKolom.SelectedIndex
                Case 0, 1, 2, 3, 4, 5, 6
                    ' The filter value has single quotes doubled and is wrapped in % for a
                    ' contains match, so "ab" matches any value holding "ab".
                    SQL &= "AND dbo.Penjualan_Details." & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%'"
                Case Else
                    ' With no column selected, SelectedIndex is -1 and lands here with empty Text,
                    ' so no filter is added even when ChkFilter is checked.
                    If CmbKolom.Text <> "" Then
                        SQL &= "AND dbo.Customers." & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%'"
                    End If
            End Select
        End If
        ' Ordering by No_Faktur within Tanggal keeps all rows of one header adjacent, which the
        ' STmp check below relies on.
        SQL &= "Order by dbo.Penjualan.Tanggal,dbo.Penjualan.No_Faktur"
        OpenConn()
        Dim STmp As String = ""
        LJual.Items.Clear()
        LDetail.Items.Clear()
        Using Reader = Open(SQL, False)
            With Reader
                Do While .Read

                    ' STmp holds the last header number added; for a header with three detail
                    ' lines, the first row is shown and the next two are skipped.
                    If STmp = !no_faktur Then
                        Continue Do
                    End If

                    ' The header number is the item text and is what LJual_Click and
                    ' LJual_DoubleClick read back.
                    With LJual.Items.Add(!no_faktur)

                        .SubItems.Add(Format(Reader!tanggal, "yyyy-MM-dd"))
                        ' Name, category and customer code are joined with "|" into a single
                        ' column.
                        .SubItems.Add(Reader!nama & "|" & Reader!kode_kategori & "|" & Reader!kode_customer)
                        .SubItems.Add(Reader!jenis_transaksi)
                        .SubItems.Add(Format(Reader!tgl_jatuh_tempo, "yyyy-MM-dd"))
                        .SubItems.Add(Reader!flag_lunas)
                        .SubItems.Add(Reader!keterangan)
                        .SubItems.Add(Reader!Userid)
                        .SubItems.Add(Reader!persen_diskon)
                        .SubItems.Add(Format(Reader!nominal_diskon, "N0"))
                        .SubItems.Add(Format(Reader!diskon_nominal, "N0"))
                        .SubItems.Add(Reader!flag_ppn)
                        .SubItems.Add(Format(Reader!ppn, "N0"))
                        .SubItems.Add(Format(Reader!gtotal, "N0"))

                        .SubItems.Add(Format(Reader!tgl_input, "yyyy-MM-dd HH:mm:ss"))
                        ' tgl_update can be NULL, so it is shown as an empty cell in that case
                        ' instead of being formatted.
                        If IsDBNull(Reader!tgl_update) Then
                            .SubItems.Add("")
                        Else
                            .SubItems.Add(Format(Reader!tgl_update, "yyyy-MM-dd HH:mm:ss"))
                        End If

                        .SubItems.Add(Reader!cetak_ulang)
                        ' Rows whose flag_lunas is "T" are shown in red; every other value,
                        ' including whatever CekNULL returns for NULL, is shown in green.
                        If General_Class.CekNULL(Reader!flag_lunas) = "T" Then
                            .ForeColor = Color.Red
                        Else
                            .ForeColor = Color.Green
                        End If
                        STmp = Reader!No_Faktur
                    End With
                Loop
            End With
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Reads the focused item, not a selected one, so the details shown are for the row that last
    ''' had focus.
    ''' </summary>
    Private Sub LJual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LJual.Click
        If LJual.Items.Count = 0 Then
            Exit Sub
        End If
        OpenConn()
        LDetail.Items.Clear()
        SQL = "Select * from Penjualan_details "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' The header number has its quotes doubled before going into the query; rows come back in
        ' urut order.
        SQL &= "no_faktur = '" & Replace(LJual.FocusedItem.Text, "'", "''") & "' order by Penjualan_Details.urut"
        Using Reader = Open(SQL, False)
            With Reader
                Do While .Read
                    ' The item text joins seven key columns with "|", and kode_barang is repeated
                    ' as its own column next to it.
                    With LDetail.Items.Add(!kode_stock_owner & "|" & !kode_jenis & "|" & !kode_merk & "|" & !kode_kategori & "|" & !kode_barang & "|" & !kode_modal & "|" & !kode_supplier)
                        .SubItems.Add(Reader!kode_barang)
                        .SubItems.Add(Format(Reader!jumlah, "N0"))
                        .SubItems.Add(Format(Reader!harga, "N0"))
                        .SubItems.Add(Format(Reader!total, "N0"))
                        .SubItems.Add(Reader!persen_diskon1 & "|" & Format(Reader!nilai_diskon1, "N0"))
                        .SubItems.Add(Reader!persen_diskon2 & "|" & Format(Reader!nilai_diskon2, "N0"))
                        .SubItems.Add(Reader!persen_diskon3 & "|" & Format(Reader!nilai_diskon3, "N0"))
                        .SubItems.Add(Reader!persen_diskon4 & "|" & Format(Reader!nilai_diskon4, "N0"))
                        .SubItems.Add(Reader!kode_sales)
                        .SubItems.Add(Format(Reader!disc_nominal, "N0"))
                    End With
                Loop
            End With
        End Using
    End Sub

    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then
            Exit Sub
        End If
        ' Sets the Penjualan form's number field and then calls its TxtNoFaktur_Leave handler
        ' directly, so that form loads the record as if the user had typed the number and left the
        ' field.
        With My.Forms.Penjualan
            .MdiParent = My.Forms.Dynamic_Menu
            .Show()
            .TxtNoFaktur.Text = Me.LJual.FocusedItem.Text
            .TxtNoFaktur_Leave(Me.LJual, e)
            .TxtKdBarang.Focus()
        End With
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter in the first date moves to the second date, and Enter there runs the search.
        If e.KeyChar = Chr(13) Then
            Me.Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(Me.Tgl2, e)
        End If
    End Sub

    Private Sub ChkFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkFilter.CheckedChanged
        ' The column and value controls are only usable while the filter box is checked, which
        ' matches BtnCari_Click ignoring them otherwise.
        If Me.ChkFilter.Checked Then
            Me.CmbKolom.Enabled = True
            Me.TxtValue.Enabled = True
        Else
            Me.CmbKolom.Enabled = False
            Me.TxtValue.Enabled = False
        End If
    End Sub

    Private Sub ChkFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkFilter.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter skips to the search button when the filter is off, since the column list is
            ' disabled then.
            If Me.CmbKolom.Enabled Then
                Me.CmbKolom.Focus()
            Else
                Me.BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the search with no sender or event args, which
            ' BtnCari_Click does not use.
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub
End Class
