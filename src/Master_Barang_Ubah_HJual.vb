' Lets a user pick an item by its code, review each stock-owner row for it and the purchase lines
' that bought it, and then set one new selling price on them. Typing in TxtKdBrg fills the
' LvBarang lookup. Choosing a row there loads LvBarang1, and selecting a row in LvBarang1 loads
' LvDetails, so each list depends on the one before it. BtnUpdate writes the new price to the
' master rows and to the checked purchase lines in one transaction, logging each change to
' barang_logs. BtnCetak later reports those logs by date. Option Compare Text makes string
' comparisons and InStr in this file case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' The form-level Lv is a scratch ListViewItem shared by all three list loaders; it only ever
''' refers to the last row added.
''' </summary>
Public Class Master_Barang_Ubah_HJual
    '-------------------------------------------------------------------------------
    '==> UBAH HARGA JUAL MASTER BARANG
    '-------------------------------------------------------------------------------
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Doubles each single quote so a value can sit between quotes in the concatenated SQL; for
    ''' example AB'1 becomes AB''1.
    ''' </summary>
    Private Function SqlTeks(ByVal Nilai As String) As String
        Return Replace(Nilai, "'", "''")
    End Function

    ''' <summary>
    ''' Places the lookup list at a fixed position and then resets the form through Kosong.
    ''' </summary>
    Private Sub Master_Barang_Ubah_HJual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvBarang.Location = New Point(12, 28)
        Kosong()
    End Sub

    ''' <summary>
    ''' Resets the form to its start state: fixed column widths for the three lists, empty lists, a
    ''' hidden lookup, both checkboxes on, a blank code and a price of 0. Clearing TxtKdBrg raises
    ''' TextChanged, which only hides the lookup when the box is empty, so no query runs. BtnUpdate
    ''' also calls this after a successful update.
    ''' </summary>
    Sub Kosong()
        LvBarang.Columns(0).Width = 68
        LvBarang.Columns(1).Width = 134
        LvBarang.Columns(2).Width = 86
        LvBarang.Columns(3).Width = 150
        LvBarang.Columns(4).Width = 74
        LvBarang.Columns(5).Width = 75
        LvBarang.Items.Clear()
        LvBarang.Visible = False

        LvBarang1.Columns(0).Width = 81
        LvBarang1.Columns(1).Width = 68
        LvBarang1.Columns(2).Width = 134
        LvBarang1.Columns(3).Width = 86
        LvBarang1.Columns(4).Width = 150
        LvBarang1.Columns(5).Width = 74
        LvBarang1.Columns(6).Width = 75
        LvBarang1.Columns(7).Width = 43
        LvBarang1.Columns(8).Width = 75
        LvBarang1.Columns(9).Width = 75
        LvBarang1.Items.Clear()

        LvDetails.Columns(0).Width = 100
        LvDetails.Columns(1).Width = 70
        LvDetails.Columns(2).Width = 70
        LvDetails.Columns(3).Width = 70
        LvDetails.Columns(4).Width = 80
        LvDetails.Columns(5).Width = 100
        LvDetails.Columns(6).Width = 75
        LvDetails.Columns(7).Width = 75
        LvDetails.Columns(8).Width = 140
        LvDetails.Columns(9).Width = 75
        LvDetails.Columns(10).Width = 75
        LvDetails.Columns(11).Width = 50
        LvDetails.Items.Clear()

        ' Turning ChkAll on here has no effect on LvDetails, because the list was just emptied and
        ' the handler exits when there are no rows.
        ChkAll.Checked = True
        ChkUbah.Checked = True
        TxtKdBrg.Text = ""
        TxtHJual.Text = "0"
    End Sub

    ''' <summary>
    ''' Copies ChkAll's state to every purchase line so BtnUpdate targets all of them or none; each
    ''' box can still be changed afterwards.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If LvDetails.Items.Count = 0 Then Exit Sub
        Dim Baris As Integer
        For Baris = 0 To LvDetails.Items.Count - 1
            If ChkAll.Checked = True Then
                LvDetails.Items.Item(Baris).Checked = True
            Else
                LvDetails.Items.Item(Baris).Checked = False
            End If
        Next
    End Sub

    Private Sub TxtKdBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBrg.KeyDown
        ' The Down arrow moves focus into the lookup so a match can be chosen with the keyboard
        ' and confirmed with Enter.
        If e.KeyCode = Keys.Down Then LvBarang.Focus()
    End Sub

    ''' <summary>
    ''' Runs a query on every keystroke. A blank box hides the lookup and stops. Otherwise it lists
    ''' up to 50 active items of the current company whose code starts with the typed text.
    ''' </summary>
    Private Sub TxtKdBrg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBrg.TextChanged
        If TxtKdBrg.Text.Trim.Length = 0 Then LvBarang.Visible = False : Exit Sub Else LvBarang.Visible = True
        OpenConn()
        LvBarang.Items.Clear()
        SQL = "select top 50 kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier "
        SQL = SQL & "from barang "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_barang like '" & Replace(TxtKdBrg.Text, "'", "''") & "%' and aktif = 'Y' "
        ' Grouping on the six key columns collapses rows that differ only in stock owner, so each
        ' item appears once in the lookup.
        SQL = SQL & "group by kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier "
        SQL = SQL & "order by kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier "

        Using RsTemp As SqlDataReader = Open(SQL, False)
            Do While RsTemp.Read = True
                Lv = LvBarang.Items.Add(RsTemp.Item("kode_jenis"))
                Lv.SubItems.Add(RsTemp.Item("kode_merk"))
                Lv.SubItems.Add(RsTemp.Item("kode_kategori"))
                Lv.SubItems.Add(RsTemp.Item("kode_barang"))
                ' Supplier is shown before the modal code, although the query selects them the
                ' other way round. LvBarang_DoubleClick reads SubItems(4) as supplier and
                ' SubItems(5) as modal, so the two must stay in step.
                Lv.SubItems.Add(RsTemp.Item("kode_supplier"))
                Lv.SubItems.Add(RsTemp.Item("kode_modal"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Loads each barang row that matches all six keys of the chosen lookup item, one row per stock
    ''' owner, into LvBarang1 with every row checked. LvDetails is cleared because its purchase
    ''' lines belonged to the previously selected row.
    ''' </summary>
    Private Sub LvBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvBarang.DoubleClick
        If LvBarang.FocusedItem Is Nothing Then Exit Sub
        LvBarang.Visible = False
        OpenConn()
        SQL = "select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,stock,harga_beli,harga_jual "
        SQL = SQL & "from barang "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_jenis = '" & SqlTeks(LvBarang.FocusedItem.Text) & "' and kode_merk = '" & SqlTeks(LvBarang.FocusedItem.SubItems(1).Text) & "' and "
        SQL = SQL & "kode_kategori = '" & SqlTeks(LvBarang.FocusedItem.SubItems(2).Text) & "' and kode_barang = '" & SqlTeks(LvBarang.FocusedItem.SubItems(3).Text) & "' and "
        SQL = SQL & "kode_supplier = '" & SqlTeks(LvBarang.FocusedItem.SubItems(4).Text) & "' and kode_modal = '" & SqlTeks(LvBarang.FocusedItem.SubItems(5).Text) & "' "
        SQL = SQL & "order by kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier "

        LvBarang1.Items.Clear()
        LvDetails.Items.Clear()
        Using RsTemp As SqlDataReader = Open(SQL, False)
            Do While RsTemp.Read = True
                Lv = LvBarang1.Items.Add(RsTemp.Item("kode_stock_owner"))
                Lv.SubItems.Add(RsTemp.Item("kode_jenis"))
                Lv.SubItems.Add(RsTemp.Item("kode_merk"))
                Lv.SubItems.Add(RsTemp.Item("kode_kategori"))
                Lv.SubItems.Add(RsTemp.Item("kode_barang"))
                Lv.SubItems.Add(RsTemp.Item("kode_supplier"))
                Lv.SubItems.Add(RsTemp.Item("kode_modal"))
                ' Stock and prices are shown with N0 grouping. BtnUpdate passes these texts
                ' through ChangeDotToNothing before comparing or logging them.
                Lv.SubItems.Add(Format(RsTemp.Item("stock"), "N0"))
                Lv.SubItems.Add(Format(RsTemp.Item("harga_beli"), "N0"))
                Lv.SubItems.Add(Format(RsTemp.Item("harga_jual"), "N0"))
                Lv.Checked = True
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter moves focus to BtnUpdate. Any key other than a digit or backspace, including Enter
    ''' itself, is blanked, so separators and signs cannot be typed.
    ''' </summary>
    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        If e.KeyChar = Chr(13) Then BtnUpdate.Focus()
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Validates the input and asks for authorization when the new price is below a purchase price.
    ''' It then writes the master and purchase-line changes, with their logs, in one transaction and
    ''' resets the form.
    ''' </summary>
    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdate.Click
        If LvBarang1.Items.Count = 0 Then
            MessageBox.Show("Tidak ada data yang diupdate . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvBarang1.Focus()
            Exit Sub
        End If

        ' Flag holds one character per purchase line, 1 for checked and 0 otherwise; if InStr
        ' finds no 1, nothing is checked. For example, three lines with only the second checked
        ' give 010, and InStr returns 2. With no purchase lines at all, Flag stays empty and the
        ' update is refused.
        Dim Flag As String = ""
        Dim Baris As Integer = 0
        For Baris = 0 To LvDetails.Items.Count - 1
            If LvDetails.Items(Baris).Checked = True Then
                Flag &= "1"
            Else
                Flag &= "0"
            End If
        Next
        If InStr(Flag, "1") = 0 Then
            MessageBox.Show("Data barang yang diupdate belum dicetang . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvDetails.Focus()
            Exit Sub
        End If
        If TxtHJual.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual baru harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHJual.Focus()
            Exit Sub
        End If
        ' Compares the new price with each master row's purchase price in SubItems(8). The first
        ' row whose purchase price is higher triggers Grant_Oto, and a denial aborts. The user
        ' must then confirm: No aborts, and any other answer leaves the loop so the remaining rows
        ' are not asked about.
        For Baris = 0 To LvBarang1.Items.Count - 1
            If ChangeDotToNothing(TxtHJual.Text) < ChangeDotToNothing(LvBarang1.Items(Baris).SubItems(8).Text) Then
                If Grant_Oto("INPUT HARGA JUAL DI BAWAH HARGA BELI", True) = False Then TxtHJual.Focus() : Exit Sub
                Dim tny As String = MessageBox.Show("Yakin ubah harga jual di bawah harga beli?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If tny <> vbNo Then Exit For Else Exit Sub
            End If
        Next
        ' Runs the same check against each purchase line's purchase price in SubItems(10), for
        ' every line whether checked or not, so the user may be asked a second time.
        For Baris = 0 To LvDetails.Items.Count - 1
            If ChangeDotToNothing(TxtHJual.Text) < ChangeDotToNothing(LvDetails.Items(Baris).SubItems(10).Text) Then
                If Grant_Oto("INPUT HARGA JUAL DI BAWAH HARGA BELI", True) = False Then TxtHJual.Focus() : Exit Sub
                Dim tny As String = MessageBox.Show("Yakin ubah harga jual di bawah harga beli?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If tny <> vbNo Then Exit For Else Exit Sub
            End If
        Next

        ' One server timestamp is taken before any write, so tgl_update and every log row from
        ' this run carry the same time.
        Dim ITgl As Date = GetServerDate()
        OpenConnTrans()
        ' Every ExecuteTrans below runs on this transaction until the commit.
        Cmd.Transaction = Cn.BeginTransaction
        For Baris = 0 To LvBarang1.Items.Count - 1
            '-- Ubah Harga Jual Master Barang
            If ChkUbah.Checked = True Then
                ' Runs only when ChkUbah is on; the purchase lines further down are updated
                ' whether it is on or not. The WHERE clause uses all seven keys, so only the row
                ' shown in LvBarang1 is changed.
                SQL = "Update barang set harga_jual = '" & Replace(TxtHJual.Text, "'", "''") & "',tgl_update = '" & Format(ITgl, "yyyy-MM-dd HH:mm:ss") & "' "
                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlTeks(LvBarang1.Items(Baris).Text) & "' and "
                SQL = SQL & "kode_jenis = '" & SqlTeks(LvBarang1.Items(Baris).SubItems(1).Text) & "' and kode_merk = '" & SqlTeks(LvBarang1.Items(Baris).SubItems(2).Text) & "' and "
                SQL = SQL & "kode_kategori = '" & SqlTeks(LvBarang1.Items(Baris).SubItems(3).Text) & "' and kode_barang = '" & SqlTeks(LvBarang1.Items(Baris).SubItems(4).Text) & "' and "
                SQL = SQL & "kode_supplier = '" & SqlTeks(LvBarang1.Items(Baris).SubItems(5).Text) & "' and kode_modal = '" & SqlTeks(LvBarang1.Items(Baris).SubItems(6).Text) & "' "
                ExecuteTrans(SQL, False, -1, "")

                ' Logs the old price from SubItems(9) alongside the new one. The values follow the
                ' column list, which is why SubItems(6), the modal code, comes before SubItems(5),
                ' the supplier.
                SQL = "Insert Into barang_logs(Kode_Perusahaan,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,"
                SQL = SQL & "tanggal,harga_jual_lama,harga_jual_baru,userid,keterangan)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlTeks(LvBarang1.Items(Baris).Text) & "','" & SqlTeks(LvBarang1.Items(Baris).SubItems(1).Text) & "','"
                SQL = SQL & SqlTeks(LvBarang1.Items(Baris).SubItems(2).Text) & "','" & SqlTeks(LvBarang1.Items(Baris).SubItems(3).Text) & "','" & SqlTeks(LvBarang1.Items(Baris).SubItems(4).Text) & "','"
                SQL = SQL & SqlTeks(LvBarang1.Items(Baris).SubItems(6).Text) & "','" & SqlTeks(LvBarang1.Items(Baris).SubItems(5).Text) & "','" & Format(ITgl, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & ChangeDotToNothing(LvBarang1.Items(Baris).SubItems(9).Text) & "','" & Replace(TxtHJual.Text, "'", "''") & "','" & UserID & "','"
                SQL = SQL & "UBAH HARGA JUAL DI MASTER DATA BARANG')"
                ExecuteTrans(SQL, False, -1, "")
            End If
        Next
        '-- Ubah Harga Jual Purchase Detail
        For Baris = 0 To LvDetails.Items.Count - 1
            ' Only checked purchase lines are changed, and each is located by its urut value
            ' alone.
            If LvDetails.Items(Baris).Checked = True Then
                SQL = "Update purchase_details set harga_jual = '" & Replace(TxtHJual.Text, "'", "''") & "' "
                SQL = SQL & "where urut = '" & SqlTeks(LvDetails.Items(Baris).SubItems(11).Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' LvDetails columns are ordered differently from barang_logs, so the values are
                ' picked out of order: owner 3, jenis 4, merk 5, kategori 6, barang 8, modal 7,
                ' supplier 2. The keterangan text records the urut so the log row can be traced to
                ' its purchase line.
                SQL = "Insert Into barang_logs(Kode_Perusahaan,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,"
                SQL = SQL & "tanggal,harga_jual_lama,harga_jual_baru,userid,keterangan)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlTeks(LvDetails.Items(Baris).SubItems(3).Text) & "','" & SqlTeks(LvDetails.Items(Baris).SubItems(4).Text) & "','"
                SQL = SQL & SqlTeks(LvDetails.Items(Baris).SubItems(5).Text) & "','" & SqlTeks(LvDetails.Items(Baris).SubItems(6).Text) & "','" & SqlTeks(LvDetails.Items(Baris).SubItems(8).Text) & "','"
                SQL = SQL & SqlTeks(LvDetails.Items(Baris).SubItems(7).Text) & "','" & SqlTeks(LvDetails.Items(Baris).SubItems(2).Text) & "','" & Format(ITgl, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & ChangeDotToNothing(LvDetails.Items(Baris).SubItems(9).Text) & "','" & Replace(TxtHJual.Text, "'", "''") & "','" & UserID & "','"
                SQL = SQL & "UBAH HARGA JUAL DI PURCHASE DETAIL URUT : " & SqlTeks(LvDetails.Items(Baris).SubItems(11).Text) & "')"
                ExecuteTrans(SQL, False, -1, "")
            End If
        Next
        ' The commit comes only after every statement has run. Kosong then clears the lists, and
        ' TxtKdBrg gets focus for the next item.
        Cmd.Transaction.Commit()
        CloseTrans()
        Kosong()
        TxtKdBrg.Focus()
    End Sub

    Private Sub LvBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvBarang.KeyDown
        ' Enter in the lookup reuses the double-click handler to load the chosen item.
        If e.KeyCode = Keys.Enter Then LvBarang_DoubleClick(LvBarang, e)
    End Sub

    ''' <summary>
    ''' Prints the price-change log for the Tgl1 to Tgl2 range. The top 1 query only tests whether
    ''' at least one log row exists. The report's selection formula then filters by company and
    ''' date. If there are no rows, nothing is shown.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim StrKriteria1 As String = ""
        Dim StrKriteria2 As String = ""

        OpenConn()
        SQL = "Select top 1 kode_barang From barang_logs where kode_perusahaan = '" & KodePerusahaan & "' "
        ' Tgl1 starts at midnight and Tgl2 ends at 23:59:59, so both end days are fully included.
        SQL = SQL & "and tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
        SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "'"

        StrKriteria1 = "{Barang_Logs.Kode_Perusahaan} = '" & KodePerusahaan & "'"
        StrKriteria1 = StrKriteria1 & "AND {Barang_Logs.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# AND "
        StrKriteria1 = StrKriteria1 & "{Barang_Logs.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "
        StrKriteria2 = "Tanggal Update : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy")
        Using MyTable As DataSet = Binding(SQL, False)
            If MyTable.Tables("MyTable").Rows.Count Then
                Dim Rpt As New Master_Barang_Logs_Rpt
                With Print_Form
                    Rpt.SetDataSource(MyTable)
                    Rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    Rpt.RecordSelectionFormula = StrKriteria1
                    Rpt.SummaryInfo.ReportTitle = StrKriteria2
                    ' The title suffix is added only once, so opening the report again does not
                    ' repeat it on Print_Form.
                    If Not .Text.EndsWith(" | Daftar Ubah Harga Jual Barang") Then .Text &= " | Daftar Ubah Harga Jual Barang"
                    .CrystalReportViewer1.ReportSource = Rpt
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Loads the purchase lines that match all seven keys of the focused master row, joined to
    ''' their purchase header for the invoice number and date. Each line starts checked, so by
    ''' default every line gets the new price.
    ''' </summary>
    Private Sub LvBarang1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvBarang1.SelectedIndexChanged
        If LvBarang1.Items.Count = 0 Then Exit Sub
        OpenConn()
        SQL = "select a.no_faktur,a.tanggal,b.kode_supplier,b.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_kategori,b.kode_modal,"
        SQL = SQL & "b.kode_barang,b.harga,b.harga_jual,b.urut "
        SQL = SQL & "from purchase as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & SqlTeks(LvBarang1.FocusedItem.Text) & "' and "
        SQL = SQL & "b.kode_jenis = '" & SqlTeks(LvBarang1.FocusedItem.SubItems(1).Text) & "' and kode_merk = '" & SqlTeks(LvBarang1.FocusedItem.SubItems(2).Text) & "' and "
        SQL = SQL & "b.kode_kategori = '" & SqlTeks(LvBarang1.FocusedItem.SubItems(3).Text) & "' and kode_barang = '" & SqlTeks(LvBarang1.FocusedItem.SubItems(4).Text) & "' and "
        SQL = SQL & "b.kode_supplier = '" & SqlTeks(LvBarang1.FocusedItem.SubItems(5).Text) & "' and kode_modal = '" & SqlTeks(LvBarang1.FocusedItem.SubItems(6).Text) & "' "
        LvDetails.Items.Clear()
        Using RsTemp As SqlClient.SqlDataReader = Open(SQL, False)
            Do While RsTemp.Read = True
                Lv = LvDetails.Items.Add(RsTemp.Item("no_faktur"))
                Lv.SubItems.Add(Format(RsTemp.Item("tanggal"), "dd/MM/yyyy"))
                Lv.SubItems.Add(RsTemp.Item("kode_supplier"))
                Lv.SubItems.Add(RsTemp.Item("kode_stock_owner"))
                Lv.SubItems.Add(RsTemp.Item("kode_jenis"))
                Lv.SubItems.Add(RsTemp.Item("kode_merk"))
                Lv.SubItems.Add(RsTemp.Item("kode_kategori"))
                Lv.SubItems.Add(RsTemp.Item("kode_modal"))
                Lv.SubItems.Add(RsTemp.Item("kode_barang"))
                ' harga_jual is added before harga, so SubItems(9) holds the old selling price and
                ' SubItems(10) the purchase price, the positions BtnUpdate reads. urut in
                ' SubItems(11) identifies the line for its update.
                Lv.SubItems.Add(Format(RsTemp.Item("harga_jual"), "N0"))
                Lv.SubItems.Add(Format(RsTemp.Item("harga"), "N0"))
                Lv.SubItems.Add(RsTemp.Item("urut"))
                Lv.Checked = True
            Loop
        End Using
        CloseConn()
    End Sub

End Class
