Imports System.Data.SqlClient

''' <summary>
''' Reports: a report screen hands its report the rows it found, the record selection formula and
''' title built from its filters, and the viewer form shows them; a report sent to the printer
''' lands on the PDF queue that ./run sets up.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' Laporan Adjustment Stock, Detail, for one day, branch PST, "Value" item types: the adjustment
    ''' of that day reaches Print_Form with the same filters as its selection formula; with
    ''' "Non Value" nothing matches and no report opens.
    ''' </summary>
    <Fact>
    Public Sub AdjustmentReportHandsTheViewerItsRowsAndFilters()
        Dim Screen As L_Adjustment = FromMenu(Of L_Adjustment)("Laporan", "Laporan Adjustment Stock")
        Dim Code As String = "ADJ" & DateTime.Now.ToString("HHmmssfff")
        ExecuteSql("insert into jenis_barang (kode_perusahaan, kode_jenis, keterangan, flag_value) values (@p, @k, 'Jam value', 'Y')",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@k", Code))
        ExecuteSql("insert into adjustment (kode_perusahaan, kode_adjustment, tanggal, keterangan, userid) values (@p, @k, '2025-03-15 10:00:00', 'test', 'admin')",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@k", Code))
        ExecuteSql("insert into adjustment_details (kode_perusahaan, kode_adjustment, kode_stock_owner, kode_jenis, kode_barang, jumlah) values (@p, @k, 'PST', @k, 'B1', 1)",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@k", Code))

        Screen.Tgl1.Value = New Date(2025, 3, 15)
        Screen.Tgl2.Value = New Date(2025, 3, 15)
        Screen.CmbSO.SelectedIndex = Screen.CmbSO.Items.IndexOf("PST")
        Screen.CmbValue.SelectedIndex = 1
        Screen.CmbJenis.SelectedIndex = 1
        Assert.Empty(Dialogs(Sub() Screen.BtnCetak.PerformClick()))

        Dim Viewer As Print_Form = IxsaDex.My.MyProject.Forms.Print_Form
        Dim Report As L_Adjustment_Detail = Assert.IsType(Of L_Adjustment_Detail)(Viewer.CrystalReportViewer1.ReportSource)
        Assert.Equal(Code, Report.DataSource.Tables("MyTable").Rows(0)("Kode_Adjustment"))
        Assert.Equal("{Adjustment.Tanggal} >= #" & Format(Screen.Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and {Adjustment.Tanggal} <= #" & Format(Screen.Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# " &
                     "AND {Adjustment_Details.Kode_Stock_Owner} = 'PST' AND {Jenis_Barang.Flag_Value} = 'Y' ", Report.RecordSelectionFormula)
        Assert.StartsWith("Stock Owner : PST" & vbCr & "Periode : ", Report.SummaryInfo.ReportTitle)
        Assert.Equal("Detail Adjustment", Viewer.Text)
        Assert.True(Viewer.Visible)
        Assert.Contains(Code, Viewer.CrystalReportViewer1.ContentText)
        Viewer.Close()

        Screen.CmbValue.SelectedIndex = 2
        Assert.Equal(New String() {"Tidak ada data yang dapat dicetak . . ! !"}, Dialogs(Sub() Screen.BtnCetak.PerformClick()).ToArray())
        Assert.False(IxsaDex.My.MyProject.Forms.Print_Form.Visible)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The spare-part order form of a pre-order service is printed straight to the default printer:
    ''' one PDF holding its title, its selection formula and the service it was found for.
    ''' </summary>
    <Fact>
    Public Sub OrderFormOfAPreOrderServicePrintsOnTheDefaultPrinter()
        If String.IsNullOrEmpty(UserName) Then Login()
        Dim Invoice As String = "SJ" & DateTime.Now.ToString("HHmmssfff")
        ExecuteSql("insert into service_jam (kode_perusahaan, no_faktur, jenis_service, pre_order) values (@p, @f, '0', 'Y')",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Invoice))
        Dim Before As String() = PdfFiles()

        Assert.Empty(Dialogs(Sub() Cetak_Order_PO(Invoice, "Y")))

        ' Long lines wrap at the page edge, so the text is compared without its spaces and line ends.
        Dim Text As String = Squeezed(PrintedText(Before, Invoice))
        Assert.Contains(Squeezed("Report: Service_Jam_Nota_Order_PO"), Text)
        Assert.Contains(Squeezed("Title: ORDER FORM (PO SPAREPART)"), Text)
        Assert.Contains(Squeezed("Record selection formula: {Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & Invoice & "' and {service_jam.pre_order} = 'Y'"), Text)
    End Sub

    Private Shared Function Squeezed(ByVal Text As String) As String
        Return String.Concat(Text.Where(Function(C) Not Char.IsWhiteSpace(C)))
    End Function

End Class
