Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The stock and label screens, each opened from the Stock menu of the running program and driven as
''' a user does, on items and lots the test makes itself.
''' </summary>
Public Class StockTests

    ''' <summary>
    ''' Adjustment Stock: two items come in and one goes out of a lot of its purchase; the adjustment
    ''' becomes lots of its own, moves the stock, posts a balanced inventory/HPP journal and shows its
    ''' slip. A line without a quantity is refused first.
    ''' </summary>
    <Fact>
    Public Sub AdjustmentInAndOutMovesLotsStockAndJournalAndPrints()
        Dim ItemA As String = NewItem("PST", 5, 100000)
        Dim ItemB As String = NewItem("PST", 0, 40000)
        Dim Screen As Adjustment_Stock = FromMenu("Adjustment Stock")
        Screen.TxtKet.Text = "selisih hitung"

        Screen.TxtKdBarang1.Text = ItemA
        Pick(Screen.LBarang1, 0)
        Screen.TxtJlh1.Text = "0"
        Assert.Equal(New String() {"Jumlah harus diisi . . ! !"}, Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13))).ToArray())
        Screen.TxtJlh1.Text = "3"
        Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13)), {DialogResult.Yes})
        Screen.TxtKdBarang1.Text = ItemB
        Pick(Screen.LBarang1, 0)
        Screen.TxtJlh1.Text = "2"
        Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13)), {DialogResult.No})

        Screen.TxtKdBarang2.Text = ItemA
        Pick(Screen.LBarang2, 0)
        Screen.TxtJlh2.Text = "4"
        Dialogs(Sub() Press(Screen.TxtJlh2, ChrW(13)), {DialogResult.No})
        Assert.Equal(2, Screen.LMasuk.Items.Count)
        Assert.Equal(1, Screen.LKeluar.Items.Count)
        Assert.Equal("380.000", Screen.TxtSub1.Text)

        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?"}, Messages.ToArray())
        Dim Kode As String = CStr(Scalar("select kode_adjustment from adjustment_details where kode_barang = '" & ItemB & "'"))
        Assert.Equal("SELISIH HITUNG", Scalar("select keterangan from adjustment where kode_adjustment = '" & Kode & "'"))
        Assert.Equal(4, CInt(Scalar("select stock from barang where kode_barang = '" & ItemA & "'")))
        Assert.Equal(2, CInt(Scalar("select stock from barang where kode_barang = '" & ItemB & "'")))
        Assert.Equal(1, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & ItemA & "' and no_faktur <> '" & Kode & "'")))
        Assert.Equal(3, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & ItemA & "' and no_faktur = '" & Kode & "'")))
        Dim Journal As DataTable = Rows("select d.kode_account, d.debit, d.kredit from jurnal as j inner join detail_jurnal as d on j.kode_perusahaan = d.kode_perusahaan and j.kode_voucher = d.kode_voucher where j.ref_no = '" & Kode & "' order by d.nomor")
        Assert.Equal(New String() {"110400 380000 0", "510100 0 380000", "510100 400000 0", "110400 0 400000"},
                     Journal.Rows.Cast(Of DataRow)().Select(Function(R) R(0) & " " & CDec(R(1)).ToString("0") & " " & CDec(R(2)).ToString("0")).ToArray())
        Dim Report As Object = Viewer().CrystalReportViewer1.ReportSource
        Assert.Equal("Adjustment_Stock_Faktur", Report.GetType().Name)
        Assert.Contains("{Adjustment.Kode_Adjustment} = '" & Kode & "'", CStr(Report.RecordSelectionFormula))
        Assert.Equal(0, Screen.LMasuk.Items.Count)
        Screen.Close()
    End Sub

    ' ---- what the tests share: the menu, the user's keys and clicks, items with lots ----

    ''' <summary>
    ''' Opens a screen as a user does: the menu "Stock" of Dynamic_Menu, then the entry Caption.
    ''' </summary>
    Private Shared Function FromMenu(ByVal Caption As String) As Form
        If String.IsNullOrEmpty(UserName) Then Login()
        Dim Menu As Form = IxsaDex.My.MyProject.Forms.Dynamic_Menu
        Dim Before As Form() = Menu.MdiChildren
        Dim Top As ToolStripMenuItem = Menu.Controls.OfType(Of MenuStrip)().SelectMany(Function(S) S.Items.OfType(Of ToolStripMenuItem)()).First(Function(I) I.Text = "Stock")
        Top.PerformClick()
        Dim Entry As ToolStripItem = Top.DropDownItems.Cast(Of ToolStripItem)().First(Function(I) I.Text = Caption)
        Top.HideDropDown()
        Dialogs(Sub() Entry.PerformClick())
        Return Menu.MdiChildren.Except(Before).Single()
    End Function

    ''' <summary>The report viewer the program shows its prints in.</summary>
    Private Shared Function Viewer() As Print_Form
        Return IxsaDex.My.MyProject.Forms.Print_Form
    End Function

    ''' <summary>A key typed into Control (Enter is ChrW(13)).</summary>
    Private Shared Sub Press(ByVal Control As Control, ByVal Key As Char)
        Invoke(Control, "OnKeyPress", New KeyPressEventArgs(Key))
    End Sub

    ''' <summary>A double-click on row Index of List.</summary>
    Private Shared Sub Pick(ByVal List As ListView, ByVal Index As Integer)
        List.Items(Index).Selected = True
        List.Items(Index).Focused = True
        Invoke(List, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Focus leaving Control.</summary>
    Private Shared Sub Leave(ByVal Control As Control)
        Invoke(Control, "OnLeave", EventArgs.Empty)
    End Sub

    Private Shared Sub Invoke(ByVal Control As Control, ByVal Method As String, ByVal Args As EventArgs)
        Dim Handler As MethodInfo = Control.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing)
        Handler.Invoke(Control, New Object() {Args})
    End Sub

    ''' <summary>
    ''' A new item (watch, CASIO, kategori PRIA, supplier SUP, its modal the price code of Price) at
    ''' branch SO with a unique code; with Stock above 0 it was bought this month in a purchase invoice (yyMMdd PI ...) as one
    ''' lot, so its stock, its lots and the stock the program recounts all agree. Returns the code.
    ''' </summary>
    Private Shared Function NewItem(ByVal SO As String, ByVal Stock As Integer, ByVal Price As Integer) As String
        If String.IsNullOrEmpty(UserName) Then Login()
        Threading.Thread.Sleep(2)
        Dim Code As String = "ST" & DateTime.Now.ToString("MMddHHmmssfff")
        Execute("insert into barang (kode_perusahaan, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, nama, satuan, harga_beli, harga_jual, stock, aktif, garansi, otorisasi) " &
                "values (@p, @so, 'JAM', 'CASIO', 'PRIA', @code, @modal, 'SUP', @code, 'PCS', @price, @jual, @stock, 'Y', '', 'T')",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@so", SO), New SqlParameter("@code", Code), New SqlParameter("@modal", Dekripsi(EncryptKey, CStr(Price))),
                New SqlParameter("@price", Price), New SqlParameter("@jual", Price * 3 \ 2), New SqlParameter("@stock", Stock))
        If Stock > 0 Then
            Dim Faktur As String = DateTime.Now.ToString("yyMMdd") & "PI" & Code
            Execute("insert into purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, userid, gtotal, lunas) values (@p, @f, getdate(), 'SUP', 'ADMIN', @total, 'Y')",
                    New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Faktur), New SqlParameter("@total", Price * Stock))
            Execute("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, total, harga_jual, sisa, tgl_beli, counter) " &
                    "values (@p, @f, @so, 'JAM', 'CASIO', 'PRIA', @code, @modal, 'SUP', @stock, @price, @total, @jual, @stock, getdate(), 0)",
                    New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Faktur), New SqlParameter("@so", SO), New SqlParameter("@code", Code), New SqlParameter("@modal", Dekripsi(EncryptKey, CStr(Price))),
                    New SqlParameter("@stock", Stock), New SqlParameter("@price", Price), New SqlParameter("@total", Price * Stock), New SqlParameter("@jual", Price * 3 \ 2))
        End If
        Return Code
    End Function

    Private Shared Sub Execute(ByVal Statement As String, ByVal ParamArray Parameters As SqlParameter())
        Using Connection As New SqlConnection("Data Source=" & CServer & ";Initial Catalog=" & CDatabase & ";User Id=" & CUserId & ";Password=" & CPassword)
            Connection.Open()
            Using Command As New SqlCommand(Statement, Connection)
                Command.Parameters.AddRange(Parameters)
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Class
