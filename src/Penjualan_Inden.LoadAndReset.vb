Imports System.Data.SqlClient

Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    Private Sub Penjualan_Inden_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtNamaCust.Focus()
    End Sub

    Private Sub Penjualan_Inden_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The pop-up lists are placed over the entry area of their group boxes.
        x.X = 117
        x.Y = 82
        LCustomer.Location = x
        x.X = 17
        x.Y = 59
        LBarang.Location = x
        Kosong()
        TxtNamaCust.Focus()
    End Sub

    ''' <summary>
    ''' Empties the form for a new pre-order: a fresh number, the customer categories, sales and
    ''' payment groups, and every entry and total at zero.
    ''' </summary>
    Private Sub Kosong()
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False

        ' The invoice date is read from GetServerDate before the number is built, because the
        ' yyyyMM part of the number is taken from this date.
        TglFaktur.Value = GetServerDate()
        ' Same formula as in CmbJTrans_SelectedIndexChanged, which also runs when index 0 is set
        ' below, so the number is built twice here and the second result is the one kept.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & "JI" & General_Class.Get_Last_Number("penjualan_inden", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyyyMM") & "JI")

        ' The first entry is a cash sale ("T"), the second a credit sale; the term index is its days.
        CmbJTrans.Items.Clear()
        CmbJTrans.Items.Add("TUNAI")
        CmbJTrans.Items.Add("KREDIT")
        CmbJT.Items.Clear()
        ' This gives 366 entries from 0 to 365. Setting index 0 below fires
        ' CmbJT_SelectedIndexChanged, which adds Val("0") = 0 days, so the due date starts equal
        ' to the invoice date.
        For Hari As Integer = 0 To 365
            CmbJT.Items.Add(Hari)
        Next
        ' After Items.Clear the index is -1, so setting 0 fires CmbJTrans_SelectedIndexChanged,
        ' which rebuilds the number and disables CmbJT. A new form therefore starts as TUNAI with
        ' no term to pick.
        CmbJTrans.SelectedIndex = 0
        CmbJT.SelectedIndex = 0
        TglJT.Value = TglFaktur.Value

        ' One connection serves all three list queries. Each reader is closed by its Using block
        ' before the next Open.
        OpenConn()
        CmbJCust.Items.Clear()
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbJCust.Items.Add(Rd.Item("kode_kategori"))
            Loop
        End Using
        ' With no category chosen, CmbJCust_Leave exits at once, so its Kecuali reset only happens
        ' after the user picks a category.
        CmbJCust.SelectedIndex = -1

        CmbSales.Items.Clear()
        SQL = "select kode_sales from sales where kode_perusahaan = '" & KodePerusahaan & "' order by kode_sales"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbSales.Items.Add(Rd.Item("kode_sales"))
            Loop
        End Using
        CmbSales.SelectedIndex = -1

        CmbGCB.Items.Clear()
        SQL = "select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                CmbGCB.Items.Add(Rd.Item("kode_group"))
            Loop
        End Using
        CmbGCB.SelectedIndex = -1
        CloseConn()

        ' Emptying the code and name boxes fires their TextChanged handlers, which hide LCustomer
        ' on empty text without querying.
        TxtKdCust.Text = "" : TxtNamaCust.Text = "" : TxtAcc.Text = ""
        TxtAlamat.Text = "" : TxtKota.Text = "" : TglLahir.Value = Now.Date : TxtHP.Text = ""

        TxtKdBarang.Text = "" : TxtNamaBarang.Text = "" : TxtStock.Text = "0" : TxtScan.Text = ""
        TxtHJual.Text = "0" : TxtJlh.Text = "0" : TxtTotal.Text = "0"
        ' Each of these boxes fires HitungAll on change, so it runs several times while other
        ' fields still hold old values. The call near the end recalculates once everything is
        ' reset.
        TxtDisc1.Text = "0" : TxtDisc11.Text = "0" : TxtDisc2.Text = "0" : TxtDisc22.Text = "0"
        TxtDisc3.Text = "0" : TxtDisc33.Text = "0" : TxtDisc4.Text = "0" : TxtDisc44.Text = "0"
        ChkDisc.Checked = False : TxtDiscN.Text = "0"
        TxtNFBeli.Text = "" : TxtUrut.Text = "" : HBeli = 0 : HJual = 0

        ' The sale rows and paid amounts are emptied before the final HitungAll, so subtotal,
        ' grand total and balance all come out 0.
        LJual.Items.Clear()
        LDummy.Items.Clear()
        LCB.Items.Clear()
        CmbCB.Items.Clear()
        TxtCharge.Text = "0"
        TxtPDiskon.Text = "0" : TxtNominal.Text = "0" : TxtKet.Text = ""
        ChkPPn.Checked = False
        TotalBayar = 0
        GetNoVal = ""
        HitungAll()

        ' The lists are hidden last, after every reset and recalculation, so no earlier handler
        ' leaves one showing.
        LCustomer.Visible = False
        LBarang.Visible = False
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TxtNoFaktur.Focus()
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
            Else
                ' Enter with a code runs the same lookup as leaving the box. Enter on an empty
                ' code returns focus to the name box.
                TxtKdCust_Leave(TxtKdCust, e)
                LCustomer.Visible = False
            End If
        End If
        ' An apostrophe typed into the code is dropped, as in the name and item boxes.
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Fills the customer's data from a known code. An unknown code stays as a new customer, which
    ''' saving the pre-order adds.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        ' An empty code leaves the customer fields as they are.
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' Down moves into the list to pick a customer, which is no lookup yet.
        If LCustomer.Focused Then Exit Sub
        OpenConn()
        ' This is an exact match, unlike the prefix search of the pop-up list. It keeps the same
        ' blacklist = 'T' filter, so a code that fails it fills nothing.
        SQL = "select * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "' and blacklist = 'T'"
        Using Ds As DataSet = Binding(SQL, False)
            ' The connection is closed first: the assignments below run the list lookups.
            CloseConn()
            If Ds.Tables("MyTable").Rows.Count <> 0 Then
                With Ds.Tables("MyTable").Rows(0)
                    ' IndexOf gives -1 for a category missing from CmbJCust, which leaves no
                    ' category selected.
                    CmbJCust.SelectedIndex = CmbJCust.Items.IndexOf(.Item("kode_kategori"))
                    TxtKdCust.Text = .Item("kode_customer")
                    TxtNamaCust.Text = General_Class.CekNULL(.Item("nama"))
                    TxtAlamat.Text = General_Class.CekNULL(.Item("alamat"))
                    TxtKota.Text = General_Class.CekNULL(.Item("kota"))
                    ' A missing birth date shows today, the same default Kosong uses.
                    If IsDBNull(.Item("tgl_lahir")) Then
                        TglLahir.Value = Now.Date
                    Else
                        TglLahir.Value = .Item("tgl_lahir")
                    End If
                    TxtHP.Text = General_Class.CekNULL(.Item("hp"))
                    ' A blank receivable account falls back to KCustomerUmum, the account also
                    ' given to walk-in customers in TxtNamaCust_KeyPress.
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

End Class
