' A stock report filter form: it loads lookup lists for the owner, type, brand and category boxes,
' then resolves an item code typed into TxtKdBarang against the barang table. As the user types,
' TextChanged fills the LBarang drop-down with matching codes. On Enter or Leave, the text is
' checked for an exact match and the supplier and modal codes are copied in. Both queries apply
' the same filters, and each is bracketed by OpenConn and CloseConn. Enter key handlers move focus
' through the fields in a fixed order, ending at the print button.
Imports System
Imports System.Data.SqlClient
Partial Public Class L_Stock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report type chooser, filled with seven fixed entries in Load.
    ''' </summary>
    Friend WithEvents CmbJLaporan As System.Windows.Forms.ComboBox
    Friend WithEvents CmbMerk As System.Windows.Forms.ComboBox
    Friend WithEvents CmbJBarang As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSO As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Item code entry; "GABUNGAN" here means no single item has been picked.
    ''' </summary>
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    ''' <summary>
    ''' Suggestion list placed under the item code box; its three columns hold code, supplier code
    ''' and modal code.
    ''' </summary>
    Friend WithEvents LBarang As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents CmbKatBrg As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtKM As System.Windows.Forms.TextBox
    Friend WithEvents TxtKS As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Row being added to LBarang, shared by TextChanged's fill loop.
    ''' </summary>
    Dim LV As ListViewItem

    Private Sub Laporan_Stock_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbJLaporan.Focus()
    End Sub

    ''' <summary>
    ''' Sets up the form's layout, the fixed report names, the lookup combos from the database and
    ''' the default dates and filters.
    ''' </summary>
    Private Sub Laporan_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Pt As Point = New Point

        Pt.X = 142
        Pt.Y = 232
        LBarang.Location = Pt
        LBarang.Columns(0).Width = 256
        LBarang.Columns(1).Width = 88
        LBarang.Columns(2).Width = 92

        CmbJLaporan.Items.Clear()
        CmbJLaporan.Items.Add("Kartu Stock Rekap")
        CmbJLaporan.Items.Add("Kartu Stock Details")
        CmbJLaporan.Items.Add("Laporan Stock Format 1")
        CmbJLaporan.Items.Add("Laporan Stock + Penjualan")
        CmbJLaporan.Items.Add("Laporan Stock Per Jenis Per Merk Dengan Modal")
        CmbJLaporan.Items.Add("Laporan Stock Per Jenis Per Merk Tanpa Modal")
        CmbJLaporan.Items.Add("Laporan Stock Format 2")
        ' Index 2 preselects "Laporan Stock Format 1".
        CmbJLaporan.SelectedIndex = 2

        ' All four lookup queries share this single open connection, which is closed after the
        ' category list is filled.
        OpenConn()
        With CmbSO
            .Items.Clear()
            .Items.Add("GABUNGAN")
            ' Each combo gets a "GABUNGAN"/"Gabungan" entry at index 0 before the database codes,
            ' so SelectedIndex > 0 later means a real code was chosen.
            Using rs = Open("select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner", False)
                While rs.Read
                    .Items.Add(rs("kode_stock_owner"))
                End While
            End Using
            ' Sets the owner box from xKodeSO rather than by index, so it shows that text even if
            ' the value is not in the list.
            .Text = xKodeSO
        End With

        With CmbJBarang
            .Items.Clear()
            .Items.Add("GABUNGAN")
            Using rs = Open("select kode_jenis,keterangan from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' and aktif = 'Y' order by kode_jenis", False)
                Do While rs.Read
                    ' Stored as "code | description"; the item lookups split on " | " to get the
                    ' code back.
                    .Items.Add(rs.Item("kode_jenis") & " | " & rs.Item("keterangan"))
                Loop
            End Using
            .SelectedIndex = 0
        End With

        With CmbMerk
            .Items.Clear()
            .Items.Add("Gabungan")
            SQL = "select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' group by kode_merk order by kode_merk"
            Using rs = Open(SQL, False)
                While rs.Read
                    .Items.Add(rs("kode_merk"))
                End While
            End Using
            .SelectedIndex = 0
        End With

        With CmbKatBrg
            .Items.Clear()
            .Items.Add("GABUNGAN")
            SQL = "Select kode_kategori From kategori_barang where kode_perusahaan = '" & KodePerusahaan & "' group by kode_kategori order by kode_kategori"
            Using rs = Open(SQL, False)
                Do While rs.Read
                    .Items.Add(rs("kode_kategori"))
                Loop
            End Using
            .SelectedIndex = 0
        End With
        CloseConn()

        TxtKdBarang.Text = "GABUNGAN"

        With CmbValue
            .Items.Clear()
            .Items.Add("GABUNGAN")
            ' Index 0 is selected before the other two entries are added, so "GABUNGAN" is the
            ' default.
            .SelectedIndex = 0
            .Items.Add("Value")
            .Items.Add("Non Value")
        End With

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        LBarang.Visible = False
        TxtKS.Text = ""
        TxtKM.Text = ""
    End Sub

    Private Sub CmbJBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJBarang.KeyPress
        If e.KeyChar = Chr(13) Then CmbMerk.Focus()
    End Sub

    Private Sub CmbJBarang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJBarang.SelectedIndexChanged

    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then LBarang.Focus()
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' An empty code sends focus to CmbValue; the call below then returns at once because
            ' of its empty-text check.
            If TxtKdBarang.Text.Trim.Length = 0 Then CmbValue.Focus()
            TxtKdBarang_Leave(TxtKdBarang, e)
            LBarang.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Exact lookup of the typed code under the same owner, type, brand and category filters as the
    ''' suggestion list. On a match it fills TxtKS and TxtKM, and on no match it clears all three
    ''' boxes.
    ''' </summary>
    Private Sub TxtKdBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.Leave
        Dim SQLKDBRG As String
        If TxtKdBarang.Text.Trim.Length = 0 Then Exit Sub
        ' Skips the lookup while the user has arrowed down into the suggestion list, so a partial
        ' code is not rejected.
        If LBarang.Focused = True Then Exit Sub

        OpenConn()

        SQLKDBRG = ""

        ' Example: "A01 | Shoes" splits to "A01". Single quotes are doubled, so A'B becomes A''B
        ' before being placed in the SQL literal.
        If CmbJBarang.SelectedIndex > 0 Then SQLKDBRG = SQLKDBRG & "and Kode_Jenis = '" & CmbJBarang.Text.Split(New String() {" | "}, StringSplitOptions.None)(0).Replace("'", "''") & "' "
        If CmbMerk.SelectedIndex > 0 Then SQLKDBRG = SQLKDBRG & "and Kode_Merk = '" & CmbMerk.Text.Replace("'", "''") & "' "
        If CmbKatBrg.SelectedIndex > 0 Then SQLKDBRG = SQLKDBRG & "and Kode_Kategori = '" & CmbKatBrg.Text.Replace("'", "''") & "' "

        ' Unlike the other filters, the owner is always applied, even when CmbSO shows "GABUNGAN".
        SQL = "select kode_barang,kode_supplier,kode_modal from barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "' and "
        SQL = SQL & "kode_barang = '" & TxtKdBarang.Text.Replace("'", "''") & "' and aktif = 'Y' " & SQLKDBRG

        Using Rs = Open(SQL, False)
            ' Only the first matching row is read.
            If Rs.Read = True Then
                TxtKdBarang.Text = Rs.Item("kode_barang")
                TxtKS.Text = Rs.Item("kode_supplier")
                TxtKM.Text = Rs.Item("kode_modal")
                CmbValue.Focus()
            Else
                MessageBox.Show("Kode barang tidak ditemukan . . ! !", Judul)
                TxtKdBarang.Text = ""
                TxtKS.Text = ""
                TxtKM.Text = ""
                TxtKdBarang.Focus()
            End If
            LBarang.Visible = False
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Rebuilds the suggestion list on every keystroke. An empty box just hides the list.
    ''' </summary>
    Private Sub TxtKdBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        Dim SQLKDBRG As String

        If TxtKdBarang.Text.Trim.Length = 0 Then LBarang.Visible = False : Exit Sub

        LBarang.Visible = True
        OpenConn()

        LBarang.Items.Clear()
        ' A fixed "Gabungan" row always heads the list, above the matches.
        LV = LBarang.Items.Add("Gabungan")
        LV.SubItems.Add("Gabungan")
        LV.SubItems.Add("Gabungan")

        SQLKDBRG = ""
        If CmbJBarang.SelectedIndex > 0 Then SQLKDBRG = SQLKDBRG & "and Kode_Jenis = '" & CmbJBarang.Text.Split(New String() {" | "}, StringSplitOptions.None)(0).Replace("'", "''") & "' "
        If CmbMerk.SelectedIndex > 0 Then SQLKDBRG = SQLKDBRG & "and Kode_Merk = '" & CmbMerk.Text.Replace("'", "''") & "' "
        If CmbKatBrg.SelectedIndex > 0 Then SQLKDBRG = SQLKDBRG & "and Kode_Kategori = '" & CmbKatBrg.Text.Replace("'", "''") & "' "

        SQL = "select kode_barang,kode_supplier,kode_modal "
        SQL = SQL & "from barang where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & SQLKDBRG & "and kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "' and "
        ' Substring match: typing "12" lists codes such as "A120" and "X012".
        SQL = SQL & "kode_barang like '%" & TxtKdBarang.Text.Replace("'", "''") & "%' and aktif = 'Y' "
        ' The grouping collapses duplicate code, supplier and modal combinations into one row
        ' each.
        SQL += "group by kode_barang,kode_supplier,kode_modal order by kode_barang,kode_supplier,kode_modal"

        Using rs = Open(SQL, False)
            While rs.Read
                LV = LBarang.Items.Add(rs("kode_barang"))
                LV.SubItems.Add(rs("kode_supplier"))
                LV.SubItems.Add(rs("kode_modal"))
            End While
        End Using

        CloseConn()
    End Sub

    Private Sub CmbJLaporan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJLaporan.KeyPress
        ' Enter chain: CmbJLaporan to CmbSO, then CmbJBarang, CmbMerk and TxtKdBarang. The item
        ' code's Enter then leads to CmbValue.
        If Asc(e.KeyChar) = 13 Then CmbSO.Focus()
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If Asc(e.KeyChar) = 13 Then CmbJBarang.Focus()
    End Sub

    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If Asc(e.KeyChar) = 13 Then TxtKdBarang.Focus()
    End Sub

    ''' <summary>
    ''' The date fields form a separate Enter chain, Tgl1 to Tgl2 to BtnCetak.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

End Class
