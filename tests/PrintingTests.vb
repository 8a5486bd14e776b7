Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Printing on the PDF queue that ./run sets up (stubs/printer/setup.sh): a job prints through the
''' program's own routine and the PDF that lands in the queue's folder holds what it printed.
''' </summary>
Public Class PrintingTests

    ''' <summary>
    ''' Cetak QR Code: a lot found by its item code goes to the print list with its stock as the
    ''' label count; printing gives one label per piece (QR, branch|type, brand|category, item,
    ''' serial) and counts the print on the lot.
    ''' </summary>
    <Fact>
    Public Sub QrLabelsOfALotPrintOnePerPieceAndCountThePrint()
        Dim Item As String = "QR" & DateTime.Now.ToString("HHmmssfff")
        Dim Screen As Cetak_QR_Code = OpenScreen(Of Cetak_QR_Code)()
        Execute("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, harga_jual, sisa, tgl_beli, counter) " &
                "values (@p, 'PB-QR', 'PST', 'JAM', 'CASIO', 'PRIA', @item, 'KM', 'SUP', 2, 100000, 150000, 2, getdate(), 0)",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@item", Item))
        Dim Urut As String = CStr(Scalar("select urut from purchase_details where kode_barang = '" & Item & "'"))

        Screen.TxtValue.Text = Item
        Screen.BtnCari.PerformClick()
        Screen.BtnTambah.PerformClick()
        Assert.Equal(1, Screen.Lv2.Items.Count)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnPrint.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan cetak QR Code?"}, Messages.ToArray())
        Dim Text As String = PrintedText(Before, Item)
        Assert.Equal(2, Occurrences(Text, "PST|JAM"))
        Assert.Equal(2, Occurrences(Text, "CASIO|PRIA"))
        Assert.Equal(2, Occurrences(Text, Item))
        Assert.Equal(2, Occurrences(Text, Urut))
        Assert.Equal(1, CInt(Scalar("select counter from purchase_details where urut = " & Urut)))
        Assert.Equal(0, Screen.Lv2.Items.Count)
        Screen.Close()
    End Sub

    ''' <summary>The folder the PDF queue writes to (IXSADEX_PDF_DIR, as setup.sh has it).</summary>
    Private Shared Function PdfFolder() As String
        Dim Folder As String = Environment.GetEnvironmentVariable("IXSADEX_PDF_DIR")
        Return If(String.IsNullOrEmpty(Folder), "/tmp/ixsadex-pdf", Folder)
    End Function

    Private Shared Function PdfFiles() As String()
        Return If(Directory.Exists(PdfFolder()), Directory.GetFiles(PdfFolder(), "*.pdf"), New String() {})
    End Function

    ''' <summary>
    ''' The text (pdftotext -layout) of the PDF, written after the files in Before, that shows Marker;
    ''' the queue turns a job into a PDF on its own time, so this waits for it (at most a minute).
    ''' </summary>
    Private Shared Function PrintedText(ByVal Before As String(), ByVal Marker As String) As String
        Dim Limit As DateTime = DateTime.Now.AddSeconds(60)
        Do
            For Each Pdf As String In PdfFiles().Except(Before)
                Dim Text As String = PdfToText(Pdf)
                If Text.Contains(Marker) Then Return Text
            Next
            Threading.Thread.Sleep(250)
        Loop While DateTime.Now < Limit
        Throw New TimeoutException("No PDF showing " & Marker & " arrived in " & PdfFolder())
    End Function

    Private Shared Function PdfToText(ByVal Pdf As String) As String
        Dim Start As New ProcessStartInfo("pdftotext", "-layout """ & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using Tool As Process = Process.Start(Start)
            Dim Text As String = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return If(Tool.ExitCode = 0, Text, "")
        End Using
    End Function

    ''' <summary>How many times Word stands on its own (between spaces or line ends) in Text.</summary>
    Private Shared Function Occurrences(ByVal Text As String, ByVal Word As String) As Integer
        Return Text.Split(New Char() {" "c, ChrW(10), ChrW(13), ChrW(12)}, StringSplitOptions.RemoveEmptyEntries).Count(Function(W) W = Word)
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
