' Searches service records by joining service_jam with customers and service_jam_details, and
' lists one row per invoice in LService. Kosong resets the form: it sets column widths, clears the
' lists and fills the stock-owner, date-type and search-column combos. The label combos CmbTgl and
' CmbParam are filled in step with LTanggal and LParam, which hold the SQL column each label
' stands for. BtnCari_Click validates the filters and builds the query from those lists and the
' selected stock owner. The KeyPress handlers move focus along the filter controls on Enter, and
' the CheckedChanged handlers lock and reset the controls of a filter that is switched off.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Management
Partial Public Class Service_Jam_Display_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the row most recently added to LService; BtnCari_Click reuses it on each pass of its
    ''' read loop to append subitems.
    ''' </summary>
    Dim Lv As ListViewItem
    ''' <summary>
    ''' SQL column expressions parallel to the CmbTgl and CmbParam items, so the selected combo
    ''' index picks the column. The prefixes a, b and c match the table aliases in BtnCari_Click's
    ''' query.
    ''' </summary>
    Dim LTanggal As New ArrayList, LParam As New ArrayList

    Friend WithEvents LvJasa As System.Windows.Forms.ListView
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents LvJam As System.Windows.Forms.ListView
    Friend WithEvents LvBatal As System.Windows.Forms.ListView
    Friend WithEvents CmbSO As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Returns the form to its starting state: sizes columns, empties the result lists and totals,
    ''' reloads the combos and sets the default filters.
    ''' </summary>
    Private Sub Kosong()
        Preview.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.Image = Nothing

        LService.Columns(0).Width = 90
        LService.Columns(1).Width = 75
        LService.Columns(2).Width = 200
        LService.Columns(3).Width = 150
        LService.Columns(4).Width = 300
        LService.Columns(5).Width = 80
        LService.Columns(6).Width = 80
        LService.Columns(7).Width = 60
        LService.Columns(8).Width = 100
        LService.Columns(9).Width = 60
        LService.Columns(10).Width = 70

        LvFoto.Columns(0).Width = 120
        LvFoto.Items.Clear()

        ' Both lists are cleared and refilled together so indexes stay aligned; for example
        ' "Tanggal Selesai" is index 1 in both and maps to c.Tgl_Selesai.
        CmbTgl.Items.Clear()
        LTanggal.Clear()
        CmbTgl.Items.Add("Tanggal Faktur") : LTanggal.Add("a.Tanggal")
        CmbTgl.Items.Add("Tanggal Selesai") : LTanggal.Add("c.Tgl_Selesai")
        CmbTgl.Items.Add("Tanggal Ambil") : LTanggal.Add("c.Tgl_Ambil")
        CmbTgl.SelectedIndex = 0

        ' Users whose level is not "3" get GABUNGAN at index 0, followed by every stock_owner code
        ' in sorted order. Level 3 users get only xKodeSO, so index 0 is selected in both cases.
        OpenConn()
        CmbSO.Items.Clear()
        If UserLevel <> "3" Then
            CmbSO.Items.Add("GABUNGAN")
            Using rs = Open("Select kode_stock_owner from stock_owner order by kode_stock_owner", False)
                Do While rs.Read
                    CmbSO.Items.Add(rs.Item("kode_stock_owner"))
                Loop
            End Using
        Else
            CmbSO.Items.Add(xKodeSO)
        End If
        CmbSO.SelectedIndex = 0
        CloseConn()

        ' Both ends of the range start on the same day from GetServerDate, so the default search
        ' covers a single day.
        Tgl1.Value = GetServerDate()
        Tgl2.Value = Tgl1.Value

        ' The date filter starts on and the text filter starts off, with its combo disabled and
        ' its text box read-only.
        ChkParam.Checked = False : CmbParam.Enabled = False : TxtValue.ReadOnly = True
        ChkTgl.Checked = True : Tgl1.Enabled = True : Tgl2.Enabled = True
        CmbParam.Items.Clear() : LParam.Clear()
        CmbParam.Items.Add("Nomor Faktur") : LParam.Add("a.no_faktur")
        CmbParam.Items.Add("Nama") : LParam.Add("b.nama")
        CmbParam.Items.Add("Jenis JT") : LParam.Add("c.kode_jenis")
        CmbParam.Items.Add("Merk JT") : LParam.Add("c.kode_merk")
        CmbParam.Items.Add("Kode JT") : LParam.Add("c.kode_barang")
        CmbParam.Items.Add("Kondisi") : LParam.Add("c.kondisi")
        CmbParam.Items.Add("Permintaan") : LParam.Add("c.permintaan")
        ' Index 1 makes Nama (b.nama) the default search column.
        CmbParam.SelectedIndex = 1
        TxtValue.Text = ""

        TabControl1.SelectedTab = TabPage7
        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        LvJam.Columns(8).Width = 90
        LvJam.Columns(9).Width = 90
        LvJam.Items.Clear()
        LJual.Items.Clear()

        LJual.Columns(0).Width = 400
        LJual.Columns(1).Width = 141
        LJual.Columns(2).Width = 87
        LJual.Columns(3).Width = 50
        LJual.Columns(4).Width = 80
        LJual.Columns(5).Width = 128
        ' A width of 0 keeps column 6 in LJual but hides it from view.
        LJual.Columns(6).Width = 0
        LJual.Items.Clear()
        TxtSTBarang.Text = "0"

        LJasa.Columns(0).Width = 338
        LJasa.Columns(1).Width = 191
        LJasa.Columns(2).Width = 95
        LJasa.Columns(3).Width = 58
        LJasa.Columns(4).Width = 81
        LJasa.Columns(5).Width = 128
        LJasa.Items.Clear()
        TxtSTJasa.Text = "0"
        TxtTotal.Text = "0"

        LvKlaim.Columns(0).Width = 120
        LvKlaim.Columns(1).Width = 90
        LvKlaim.Columns(2).Width = 400
        LvKlaim.Columns(3).Width = 400
        LvKlaim.Items.Clear()

        LvBarang.Columns(0).Width = 140
        LvBarang.Columns(1).Width = 365
        LvBarang.Columns(2).Width = 141
        LvBarang.Columns(3).Width = 34
        LvBarang.Items.Clear()

        LvJasa.Columns(0).Width = 140
        LvJasa.Columns(1).Width = 299
        LvJasa.Columns(2).Width = 166
        LvJasa.Columns(3).Width = 40
        LvJasa.Items.Clear()

        LvBatal.Columns(0).Width = 110
        LvBatal.Columns(1).Width = 80
        LvBatal.Columns(2).Width = 210
        LvBatal.Columns(3).Width = 140
        LvBatal.Columns(4).Width = 60
        LvBatal.Columns(5).Width = 60
        LvBatal.Columns(6).Width = 120
        LvBatal.Columns(7).Width = 110
    End Sub

    ''' <summary>
    ''' Enter moves focus along ChkTgl, CmbTgl, Tgl1, Tgl2, ChkParam, CmbParam, TxtValue and then
    ''' BtnCari. Each handler skips to ChkParam or BtnCari when the next control is disabled or
    ''' read-only. Chr(13) is the carriage return that Enter produces.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbTgl.Enabled Then CmbTgl.Focus() Else ChkParam.Focus()
        End If
    End Sub

    Private Sub CmbTgl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl1.Enabled Then Tgl1.Focus() Else ChkParam.Focus()
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl2.Enabled Then Tgl2.Focus() Else ChkParam.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkParam.Focus()
        End If
    End Sub

    Private Sub ChkParam_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbParam.Enabled Then CmbParam.Focus() Else BtnCari.Focus()
        End If
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtValue.ReadOnly = False Then TxtValue.Focus() Else BtnCari.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' With both filters off, nothing happens and LService keeps its previous results.
        If ChkTgl.Checked = False And ChkParam.Checked = False Then Exit Sub
        If ChkTgl.Checked = True Then
            If CmbTgl.SelectedIndex = -1 Then
                MessageBox.Show("Parameter tanggal harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbTgl.Focus() : Exit Sub
            ElseIf Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Tgl1.Value = Now.Date : Tgl2.Value = Now.Date : Exit Sub
            End If
        End If
        If ChkParam.Checked = True And CmbParam.SelectedIndex = -1 Then
            MessageBox.Show("Parameter pencarian harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbParam.Focus() : Exit Sub
        End If

        OpenConn()
        ' The join to service_jam_details returns one row per detail line. Distinct collapses
        ' these, so an invoice with three detail lines is still listed once, because every
        ' selected column comes from the header or customer.
        SQL = "select distinct a.no_faktur,a.tanggal,a.kode_customer,b.nama,a.kode_teknisi,a.keterangan,a.grand_total,a.dp,a.userid,a.jenis_service,a.step_ke,"
        ' A null nota_hilang is shown as '0'.
        SQL = SQL & "isnull(a.nota_hilang,'0') as nota_hilang,a.batal "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL = SQL & "a.kode_customer = b.kode_customer "
        SQL = SQL & "inner join service_jam_details as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "

        ' Index 0 (GABUNGAN) adds no stock-owner condition, only the company filter. Level 3 users
        ' have no GABUNGAN entry, so their index 0 is their own owner code.
        If CmbSO.SelectedIndex = 0 And UserLevel <> "3" Then
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' "
        Else
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_stock_owner = '" & Replace(CmbSO.Text, "'", "''") & "' "
        End If

        ' Dates are sent as yyyy-MM-dd text, and between includes both bounds.
        If ChkTgl.Checked = True Then
            SQL = SQL & "and " & LTanggal(CmbTgl.SelectedIndex) & " between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        ' The % on both sides matches the typed text anywhere in the chosen column. Doubling
        ' single quotes stops a value that contains an apostrophe from ending the SQL literal.
        If ChkParam.Checked = True Then
            If CmbParam.SelectedIndex = 0 Then
                SQL = SQL & "and " & LParam(CmbParam.SelectedIndex) & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            Else
                SQL = SQL & "and " & LParam(CmbParam.SelectedIndex) & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            End If
        End If
        ' Newest invoice numbers come first.
        SQL = SQL & "order by a.no_faktur desc"
        ' The list is cleared only after validation passes, so a rejected search leaves the old
        ' rows visible.
        LService.Items.Clear()

        Using rs = Open(SQL, False)
            Do While rs.Read
                ' Subitems are appended in LService's column order: date, customer name with code,
                ' technician, notes, grand total, down payment, user, service type, step and
                ' nota_hilang.
                Lv = LService.Items.Add(rs.Item("no_faktur"))
                Lv.SubItems.Add(Format(rs.Item("tanggal"), "dd-MM-yyyy"))
                Lv.SubItems.Add(rs.Item("nama") & " [" & rs.Item("kode_customer") & "]")
                Lv.SubItems.Add(rs.Item("kode_teknisi"))
                Lv.SubItems.Add(rs.Item("keterangan"))
                Lv.SubItems.Add(Format(rs.Item("grand_total"), "N0"))
                Lv.SubItems.Add(Format(rs.Item("dp"), "N0"))
                Lv.SubItems.Add(rs.Item("userid"))

                ' Service type codes "1" to "3" are shown as their labels.
                Select Case rs.Item("jenis_service")
                    Case "1" : Lv.SubItems.Add("Service Cepat")
                    Case "2" : Lv.SubItems.Add("Service BT & TJ")
                    Case "3" : Lv.SubItems.Add("Service Umum")
                End Select
                Lv.SubItems.Add(rs.Item("step_ke"))
                Lv.SubItems.Add(rs.Item("nota_hilang"))
                ' Any non-null batal value colours the whole row red.
                If IsDBNull(rs.Item("batal")) = False Then
                    Lv.ForeColor = Color.Red
                End If
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Unchecking clears the date-type selection and resets both dates. Rechecking re-enables the
    ''' controls but leaves CmbTgl at -1, so BtnCari_Click warns until a date type is chosen again.
    ''' </summary>
    Private Sub ChkTgl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked Then
            CmbTgl.Enabled = True : Tgl1.Enabled = True
            Tgl2.Enabled = True
        Else
            CmbTgl.Enabled = False : CmbTgl.SelectedIndex = -1
            Tgl1.Enabled = False
            Tgl2.Enabled = False : Tgl1.Value = Now.Date : Tgl2.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the column choice and the typed value. After rechecking, CmbParam stays at
    ''' -1 and BtnCari_Click rejects the search until a column is picked.
    ''' </summary>
    Private Sub ChkParam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkParam.CheckedChanged
        If ChkParam.Checked Then
            CmbParam.Enabled = True : TxtValue.ReadOnly = False
        Else
            CmbParam.Enabled = False : TxtValue.ReadOnly = True : CmbParam.SelectedIndex = -1 : TxtValue.Text = ""
        End If
    End Sub

End Class
