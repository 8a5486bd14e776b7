' Sets up a sales report filter form. The load handler fills each filter list with "GABUNGAN"
' first as the all-values choice. Stock owners, customer categories, sales, suppliers and item
' types are read from the database for the current company, and stock owners also for the current
' user. Enter then moves focus through date, stock owner, category and customer fields in turn.
' The customer code is checked against the Customers table on Enter or on leaving the box: a match
' fills the name, a miss clears both fields.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.SqlClient

Partial Public Class L_Penjualan
    Inherits System.Windows.Forms.Form

    Private Sub L_Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The customer list starts hidden at a fixed position under the customer fields.
        LCustomer.Location = New Point(165, 123)
        LCustomer.Visible = False
        ' Both dates default to today, so the first range covers one day.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        Call OpenConn()


        CmbSO.Items.Clear()
        CmbSO.Items.Add("GABUNGAN")
        ' Only stock owners assigned to this user are listed, and the selection is then set from
        ' xKodeSO by text rather than by index.
        Using RdSO As SqlDataReader = Open("Select kode_stock_owner from users_stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "' order by kode_stock_owner", False)
            Do While RdSO.Read
                CmbSO.Items.Add(RdSO.Item("kode_stock_owner"))
            Loop
        End Using
        CmbSO.Text = xKodeSO

        CmbKat.Items.Clear()
        CmbKat.Items.Add("GABUNGAN")
        Using RdKat As SqlDataReader = Open("select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori", False)
            Do While RdKat.Read
                CmbKat.Items.Add(RdKat.Item("kode_kategori"))
            Loop
        End Using
        CmbKat.SelectedIndex = 0

        CmbSales.Items.Clear()
        CmbSales.Items.Add("GABUNGAN")
        Using RdSls As SqlDataReader = Open("Select kode_sales from sales where kode_perusahaan = '" & KodePerusahaan & "' order by kode_sales", False)
            Do While RdSls.Read
                CmbSales.Items.Add(RdSls.Item("kode_sales"))
            Loop
        End Using
        CmbSales.SelectedIndex = 0

        CmbSupplier.Items.Clear()
        CmbSupplier.Items.Add("GABUNGAN")
        ' Each supplier item joins code and name, so code S01 with name ABC shows as "S01 | ABC".
        Using RdSplr As SqlDataReader = Open("Select kode_supplier,nama from suppliers where kode_perusahaan = '" & KodePerusahaan & "' order by kode_supplier", False)
            Do While RdSplr.Read
                CmbSupplier.Items.Add(RdSplr.Item("kode_supplier") & " | " & RdSplr.Item("nama"))
            Loop
        End Using
        CmbSupplier.SelectedIndex = 0


        CmbJnsBrg.Items.Clear()
        CmbJnsBrg.Items.Add("GABUNGAN")
        ' Only active item types (aktif = 'Y') are listed, and only by code.
        Using RdJns As SqlDataReader = Open("Select kode_jenis,keterangan from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' and aktif = 'Y' order by kode_jenis", False)
            Do While RdJns.Read
                CmbJnsBrg.Items.Add(RdJns.Item("kode_jenis"))
            Loop
        End Using
        CmbJnsBrg.SelectedIndex = 0
        ' All five readers are done here, so the remaining lists are filled without the database.
        Call CloseConn()

        TxtKdCust.Text = "GABUNGAN"
        TxtNamaCust.Text = "GABUNGAN"
        LCustomer.Visible = False

        ' Brand and item category lists get only the all-values choice here.
        CmbMerkBrg.Items.Clear()
        CmbMerkBrg.Items.Add("GABUNGAN")
        CmbMerkBrg.SelectedIndex = 0

        CmbKatBrg.Items.Clear()
        CmbKatBrg.Items.Add("GABUNGAN")
        CmbKatBrg.SelectedIndex = 0

        TxtKdBarang.Text = "GABUNGAN"

        Chk1.Checked = True
        LBarang.Items.Clear()
        LBarang1.Items.Clear()

        CmbValue.Items.Clear()
        CmbValue.Items.Add("GABUNGAN")
        ' Selection is set before the other items are added, so "GABUNGAN" stays at index 0 and
        ' "Value" and "Non Value" become 1 and 2.
        CmbValue.SelectedIndex = 0
        CmbValue.Items.Add("Value")
        CmbValue.Items.Add("Non Value")

        CmbJenis.Items.Clear()
        ' The order fixes each report type's index, and "Rekap Penjualan" at 0 is the default.
        CmbJenis.Items.Add("Rekap Penjualan")
        CmbJenis.Items.Add("Detail Penjualan")
        CmbJenis.Items.Add("Detail Penjualan Harian")
        CmbJenis.Items.Add("Penjualan Per Sales")
        CmbJenis.Items.Add("Penjualan Per Sales Per Jenis Barang")
        CmbJenis.Items.Add("Penjualan Per Tanggal")
        CmbJenis.Items.Add("Penjualan Per Customer")
        CmbJenis.Items.Add("Rekap Penjualan Khusus Admin")
        CmbJenis.Items.Add("Detail Penjualan Khusus Admin")
        CmbJenis.Items.Add("Penjualan Per Supplier")
        CmbJenis.Items.Add("Penjualan Per Supplier Details")
        CmbJenis.SelectedIndex = 0
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Chr(13) is Enter.
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSO.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKat.Focus()
        End If
    End Sub

    Private Sub CmbKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdCust.Focus()
        End If
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        ' The Down arrow moves into the customer list so a code can be picked from it.
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' An empty code sends focus to the name box; the lookup below then returns at once.
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
            End If
            ' Enter runs the same lookup as leaving the box.
            TxtKdCust_Leave(TxtKdCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    Private Sub TxtKdCust_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        ' The default "GABUNGAN" is skipped here, so the all-customers choice is kept.
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        If TxtKdCust.Text.Trim.ToUpper = "GABUNGAN" Then Exit Sub
        ' While the user is in the customer list, the lookup is skipped so the list's choice is
        ' not overwritten.
        If LCustomer.Focused = True Then Exit Sub
        Call OpenConn()
        ' Quotes in the typed code are doubled, so O'Neil is sent as O''Neil.
        SQL = "select * from Customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_Customer = '" & TxtKdCust.Text.Replace("'", "''") & "'"
        Using RdPlg As SqlDataReader = Open(SQL, False)
            If RdPlg.Read Then
                ' The code stored in the table replaces the typed text.
                TxtKdCust.Text = RdPlg.Item("kode_Customer")
                TxtNamaCust.Text = RdPlg.Item("nama")
                CmbSales.Focus()
            Else
                ' An unknown code clears both fields and returns focus for another try.
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", Judul)
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtKdCust.Focus()
            End If
            LCustomer.Visible = False
        End Using
        Call CloseConn()
    End Sub

End Class
