Imports System.Data.SqlClient

Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the form for a new invoice: a fresh number, the lists of customer categories, sales,
    ''' technicians, payment groups and sale kinds, and every entry and total at zero.
    ''' </summary>
    Private Sub Kosong()
        ' The "&Simpan" caption marks new-entry mode, and TxtJlh_Leave checks stock only under
        ' this caption.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False

        ' The invoice number and the default due date below are both derived from this
        ' server-supplied date.
        TglFaktur.Value = GetServerDate()
        ' The number is the invoice's year and month as yyyyMM, then xInitial, then the value
        ' General_Class.Get_Last_Number returns for this company's rows whose first eight
        ' characters equal that prefix, with 4 passed as a width. With a two-letter xInitial the
        ' prefix is exactly eight characters.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & xInitial & General_Class.Get_Last_Number("penjualan", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyyyMM") & xInitial)

        ' The first entry is a cash sale ("T"), the second a credit sale; the term index is its days.
        CmbJTrans.Items.Clear()
        CmbJTrans.Items.Add("TUNAI")
        CmbJTrans.Items.Add("KREDIT")
        ' The entries are the integers 0 to 365, so the selected index equals the number of days
        ' CmbJT_SelectedIndexChanged adds to the invoice date.
        CmbJT.Items.Clear()
        For Hari As Integer = 0 To 365
            CmbJT.Items.Add(Hari)
        Next
        ' Selecting index 0 fires CmbJTrans_SelectedIndexChanged, which disables the term for the
        ' default cash sale.
        CmbJTrans.SelectedIndex = 0
        CmbJT.SelectedIndex = 0
        TglJT.Value = TglFaktur.Value

        ' One connection serves all five list loads and is closed after the last one. Each reader
        ' is disposed by its Using block before the next query opens.
        OpenConn()
        CmbJCust.Items.Clear()
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbJCust.Items.Add(Rd.Item("kode_kategori"))
            Loop
        End Using
        CmbJCust.SelectedIndex = -1

        CmbSales.Items.Clear()
        SQL = "select kode_sales from sales where kode_perusahaan = '" & KodePerusahaan & "' order by kode_sales"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbSales.Items.Add(Rd.Item("kode_sales"))
            Loop
        End Using
        CmbSales.SelectedIndex = -1

        CmbTeknisi.Items.Clear()
        ' Technicians are limited to the stock owner xKodeSO as well as the company. ASK requires
        ' one for items whose second field is BT.
        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' order by kode_teknisi"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbTeknisi.Items.Add(Rd.Item("kode_teknisi"))
            Loop
        End Using
        CmbTeknisi.SelectedIndex = -1

        CmbGCB.Items.Clear()
        SQL = "select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbGCB.Items.Add(Rd.Item("kode_group"))
            Loop
        End Using
        CmbGCB.SelectedIndex = -1

        CmbJPenj.Items.Clear()
        SQL = "select jenis_penjualan from jenis_penjualan where kode_perusahaan = '" & KodePerusahaan & "' order by jenis_penjualan"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbJPenj.Items.Add(Rd.Item("jenis_penjualan"))
            Loop
        End Using
        CmbJPenj.SelectedIndex = -1
        CloseConn()

        ' The birth date cannot be blank, so it falls back to today, as the customer lookup does
        ' for a null birth date.
        TxtKdCust.Text = "" : TxtNamaCust.Text = "" : TxtAcc.Text = ""
        TxtAlamat.Text = "" : TxtKota.Text = "" : TglLahir.Value = Now.Date : TxtHP.Text = ""
        TxtNoFakBat.Text = "" : ChkValid.Checked = False

        ' These resets repeat the ones ASK makes after adding a line. That includes HBeli and
        ' HJual, which TxtHJual_Leave compares the price against.
        TxtKdBarang.Text = "" : TxtNamaBarang.Text = "" : TxtStock.Text = "0" : TxtScan.Text = ""
        TxtHJual.Text = "0" : TxtJlh.Text = "0" : TxtTotal.Text = "0"
        TxtDisc1.Text = "0" : TxtDisc11.Text = "0" : TxtDisc2.Text = "0" : TxtDisc22.Text = "0"
        TxtDisc3.Text = "0" : TxtDisc33.Text = "0" : TxtDisc4.Text = "0" : TxtDisc44.Text = "0"
        ChkDisc.Checked = False : TxtDiscN.Text = "0"
        TxtNFBeli.Text = "" : TxtUrut.Text = "" : HBeli = 0 : HJual = 0

        ' All lines and lists are cleared before HitungAll runs at the end, so HitungAll sees the
        ' empty invoice together with the zeroed amounts.
        LJual.Items.Clear()
        LDummy.Items.Clear()
        LvPotong.Items.Clear()
        LCB.Items.Clear()
        CmbCB.Items.Clear()
        TxtCharge.Text = "0"
        TxtPDiskon.Text = "0" : TxtNominal.Text = "0" : TxtKet.Text = ""
        ChkPPn.Checked = False
        TxtBayar.Text = "0"
        TotalBayar = 0
        GetNoVal = ""
        HitungAll()

        ' The suggestion lists are hidden last, after the text resets above have fired their
        ' TextChanged handlers.
        LCustomer.Visible = False
        LBarang.Visible = False
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Refresh discards the current entry without asking and starts a new invoice.
        Kosong()
        TxtNamaCust.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TxtNoFaktur.Focus()
    End Sub

    Private Sub CmbJTrans_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJTrans.KeyPress
        If e.KeyChar = Chr(13) Then CmbJCust.Focus()
    End Sub

    Private Sub CmbJTrans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJTrans.SelectedIndexChanged
        ' A cash sale (the first entry) has no term; a credit sale opens it.
        If CmbJTrans.SelectedIndex = 0 Then
            CmbJT.Enabled = False
        Else
            CmbJT.Enabled = True
        End If
    End Sub

    Private Sub CmbJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJT.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub

    ''' <summary>
    ''' Example: selecting 30 sets TglJT to TglFaktur plus 30 days.
    ''' </summary>
    Private Sub CmbJT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJT.SelectedIndexChanged
        ' The term is in days after the invoice date.
        TglJT.Value = TglFaktur.Value.AddDays(Val(CmbJT.Text))
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        ' Down hands focus to the suggestion list, where the arrow keys choose a row and Enter
        ' picks it through LCustomer_KeyDown.
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        ' Enter with an empty code jumps to the name field for a name search. Otherwise the lookup
        ' runs at once and the suggestion list is hidden.
        If e.KeyChar = Chr(13) Then
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
            Else
                TxtKdCust_Leave(TxtKdCust, e)
                LCustomer.Visible = False
            End If
        End If
        ' A typed apostrophe is replaced by Chr(0) so it does not reach the code text that goes
        ' into SQL.
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Fills the customer's data from a known code. An unknown code stays as a new customer, which
    ''' saving the invoice adds.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' Down moves into the list to pick a customer, which is no lookup yet.
        If LCustomer.Focused Then Exit Sub
        OpenConn()
        ' Only customers with blacklist = 'T' match, the same filter the suggestion queries use,
        ' and the typed code has its quotes doubled.
        SQL = "select * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "' and blacklist = 'T'"
        Using Ds As DataSet = Binding(SQL, False)
            ' The connection is closed first: the assignments below run the list lookups.
            CloseConn()
            If Ds.Tables("MyTable").Rows.Count <> 0 Then
                With Ds.Tables("MyTable").Rows(0)
                    ' IndexOf gives -1 for a category that is not in the list, which leaves no
                    ' category selected.
                    CmbJCust.SelectedIndex = CmbJCust.Items.IndexOf(.Item("kode_kategori"))
                    TxtKdCust.Text = .Item("kode_customer")
                    TxtNamaCust.Text = General_Class.CekNULL(.Item("nama"))
                    TxtAlamat.Text = General_Class.CekNULL(.Item("alamat"))
                    TxtKota.Text = General_Class.CekNULL(.Item("kota"))
                    If IsDBNull(.Item("tgl_lahir")) Then
                        TglLahir.Value = Now.Date
                    Else
                        TglLahir.Value = .Item("tgl_lahir")
                    End If
                    TxtHP.Text = General_Class.CekNULL(.Item("hp"))
                    ' When CekNULL gives empty text for the receivable account, KCustomerUmum is
                    ' used, the same account the walk-in Enter path assigns.
                    If General_Class.CekNULL(.Item("kode_account_piutang")) = "" Then
                        TxtAcc.Text = KCustomerUmum
                    Else
                        TxtAcc.Text = .Item("kode_account_piutang")
                    End If
                End With
            End If
        End Using
        ' The assignments above show the list again through TextChanged.
        LCustomer.Visible = False
    End Sub

    ''' <summary>
    ''' Each change opens a connection, requeries the database and refills the list with up to 40
    ''' customers whose code starts with the typed text. A blank code just hides the list.
    ''' </summary>
    Private Sub TxtKdCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        If TxtKdCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        OpenConn()
        LCustomer.Items.Clear()
        SQL = "select top 40 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer like '" & Replace(TxtKdCust.Text, "'", "''") & "%' and blacklist = 'T' order by kode_customer"
        IsiCustomer(SQL)
        CloseConn()
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter on a typed name makes a walk-in (UMUM) customer with a new code.
            CmbJCust.Text = "UMUM"
            ' GetKodeCustomer receives "U", the first letter of UMUM. Setting TxtKdCust.Text fires
            ' its TextChanged, which shows the list that is hidden again below.
            TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbJCust.Text, 1))
            TxtAcc.Text = KCustomerUmum
            ' Moving focus to the address raises TxtNamaCust_Leave, which runs the code lookup on
            ' the generated code.
            TxtAlamat.Focus()
            LCustomer.Visible = False
        End If
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave
        If TxtNamaCust.Text.Trim.Length = 0 Then LCustomer.Visible = False
        ' The lookup uses whatever TxtKdCust holds, and an empty code makes it return at once.
        TxtKdCust_Leave(TxtNamaCust, e)
    End Sub

    Private Sub TxtNamaCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        ' x is a form-level point. The list is placed at 117, 82 for name matches, while the code
        ' search leaves its position unchanged.
        x.X = 117
        x.Y = 82
        LCustomer.Location = x
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        OpenConn()
        LCustomer.Items.Clear()
        ' Names match by prefix, up to 40 of them, ordered by name, with the same blacklist filter
        ' as the code search.
        SQL = "select top 40 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        IsiCustomer(SQL)
        CloseConn()
    End Sub

    ''' <summary>
    ''' Lists the customers of the code, name and HP searches in the columns: category, code, name,
    ''' address, HP, account, city, birth date.
    ''' </summary>
    Private Sub IsiCustomer(ByVal Query As String)
        ' Rows are appended, so each caller clears LCustomer first. Lv is a form-level item
        ' variable reused for each row.
        Using Rd As SqlDataReader = Open(Query, False)
            Do While Rd.Read
                ' The category is the item text, and the code goes in SubItems(1), the column
                ' LCustomer_DoubleClick reads back.
                Lv = LCustomer.Items.Add(Rd.Item("kode_kategori"))
                Lv.SubItems.Add(Rd.Item("kode_customer"))
                Lv.SubItems.Add(General_Class.CekNULL(Rd.Item("nama")))
                Lv.SubItems.Add(General_Class.CekNULL(Rd.Item("alamat")))
                Lv.SubItems.Add(General_Class.CekNULL(Rd.Item("hp")))
                Lv.SubItems.Add(General_Class.CekNULL(Rd.Item("kode_account_piutang")))
                Lv.SubItems.Add(General_Class.CekNULL(Rd.Item("kota")))
                If IsDBNull(Rd.Item("tgl_lahir")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(Rd.Item("tgl_lahir"), "yyyy-MM-dd"))
                End If
            Loop
        End Using
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        ' With no focused row, as in an empty list, nothing is picked.
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        TxtKdCust.Text = LCustomer.FocusedItem.SubItems(1).Text
        ' Only the code is copied, and TxtKdCust_Leave loads the rest. The list is hidden before
        ' that call because its guard skips the lookup while LCustomer has focus, and hiding it
        ' also removes the list that the code change just reopened.
        LCustomer.Visible = False
        TxtKdCust_Leave(LCustomer, e)
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        ' Enter in the list picks the focused row, just as a double-click does.
        If e.KeyCode = Keys.Enter Then LCustomer_DoubleClick(LCustomer, e)
    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then LBarang.Focus()
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' A blank item code sends focus on to the price. In both cases the leave handler is
            ' called and LBarang is hidden.
            If TxtKdBarang.Text.Trim.Length = 0 Then TxtHJual.Focus()
            TxtKdBarang_Leave(TxtKdBarang, e)
            LBarang.Visible = False
        End If
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtKdBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.Leave
    End Sub

End Class
