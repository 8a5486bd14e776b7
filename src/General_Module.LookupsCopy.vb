' Looks up purchase-detail and customer rows, builds new customer codes, maps status codes to
' labels, checks warranty deadlines and prints a logo. The lookups build SQL into the shared SQL
' variable, so each call overwrites the previous text. Each one reads only the first row of its
' result. Every lookup comes in a pair: the plain version reads through Open and the Trans version
' through OpenTrans, with otherwise identical logic. The printing code uses PrintLogoOnly to send
' one page, and PrintLogoPage draws that page.
Partial Module General_Module

    Public Function GetGalo2(ByVal Urutan As Integer) As String
        SQL = "Select * from purchase_details where urut = '" & Urutan & "'"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            ' Only the first matching row is read. Its ten fields are joined with "|" in a fixed
            ' order, so callers that split the result rely on this order: owner, jenis, merk,
            ' kategori, barang, modal, supplier, sisa, harga, harga_jual.
            If dr.Read = True Then
                GetGalo2 = dr.Item("kode_stock_owner") & "|" & dr.Item("kode_jenis") & "|" & dr.Item("kode_merk") _
                & "|" & dr.Item("kode_kategori") & "|" & dr.Item("kode_barang") _
                & "|" & dr.Item("kode_modal") & "|" & dr.Item("kode_supplier") _
                & "|" & dr.Item("sisa") _
                & "|" & dr.Item("harga") _
                & "|" & dr.Item("harga_jual")
            Else
                GetGalo2 = ""
            End If
        End Using
    End Function

    ''' <summary>
    ''' Same result as GetGalo2, but the row is read through OpenTrans rather than Open.
    ''' </summary>
    Function GetGalo2Trans(ByVal Urutan As Integer) As String
        SQL = "Select * from purchase_details where urut = '" & Urutan & "'"
        Using dr As SqlClient.SqlDataReader = OpenTrans(SQL, False)
            If dr.Read = True Then
                GetGalo2Trans = dr.Item("kode_stock_owner") & "|" & dr.Item("kode_jenis") & "|" & dr.Item("kode_merk") _
                & "|" & dr.Item("kode_kategori") & "|" & dr.Item("kode_barang") _
                & "|" & dr.Item("kode_modal") & "|" & dr.Item("kode_supplier") _
                & "|" & dr.Item("sisa") _
                & "|" & dr.Item("harga") _
                & "|" & dr.Item("harga_jual")
            Else
                GetGalo2Trans = ""
            End If
        End Using
    End Function

    Function GetKodeCustomer(ByVal Initial As String) As String
        Dim returns As String
        Dim MyDataReader As SqlClient.SqlDataReader
        Dim intNumberOfCustomer As Integer
        Dim NumberOfCustomer As String

        OpenConn()
        ' Codes have the form Initial + yyMMdd + two-digit counter. The left(…,7) filter matches
        ' today's prefix only when Initial is one character long. Ordering descending puts the
        ' highest counter for today first.
        SQL = "Select top 1 * From Customers Where Kode_Perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "left(kode_customer,7) = '" & Replace(Initial, "'", "''") & Format(Now(), "yyMMdd") & "' "
        SQL = SQL & "order by kode_customer desc"
        MyDataReader = Open(SQL, False)
        Try
            If MyDataReader.Read Then
                ' The last two characters are the counter of today's newest code. For example, a
                ' code ending "07" gives 8, which is padded to "08", while one ending "12" gives
                ' "13".
                intNumberOfCustomer = Val(Microsoft.VisualBasic.Right(MyDataReader.Item("kode_customer"), 2)) + 1
                Select Case intNumberOfCustomer
                    Case 1 To 9
                        NumberOfCustomer = Initial & Format(Now(), "yyMMdd") & "0" & intNumberOfCustomer
                    Case Else
                        NumberOfCustomer = Initial & Format(Now(), "yyMMdd") & intNumberOfCustomer
                End Select
                returns = NumberOfCustomer
            Else
                ' When no code exists yet for today's prefix, numbering starts at 01.
                returns = Initial & Format(Now(), "yyMMdd") & "01"
            End If
            GetKodeCustomer = returns
        Finally
            If Not (MyDataReader Is Nothing) Then
                MyDataReader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetKodeCustomer, this version does not call OpenConn first and reads through
    ''' OpenTrans.
    ''' </summary>
    Function GetKodeCustomerTrans(ByVal Initial As String) As String
        Dim returns As String
        Dim MyDataReader As SqlClient.SqlDataReader
        Dim intNumberOfCustomer As Integer
        Dim NumberOfCustomer As String

        SQL = "Select top 1 * From Customers Where Kode_Perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "left(kode_customer,7) = '" & Replace(Initial, "'", "''") & Format(Now(), "yyMMdd") & "' "
        SQL = SQL & "order by kode_customer desc"
        MyDataReader = OpenTrans(SQL, False)
        Try
            If MyDataReader.Read Then
                intNumberOfCustomer = Val(Microsoft.VisualBasic.Right(MyDataReader.Item("kode_customer"), 2)) + 1
                Select Case intNumberOfCustomer
                    Case 1 To 9
                        NumberOfCustomer = Initial & Format(Now(), "yyMMdd") & "0" & intNumberOfCustomer
                    Case Else
                        NumberOfCustomer = Initial & Format(Now(), "yyMMdd") & intNumberOfCustomer
                End Select
                returns = NumberOfCustomer
            Else
                returns = Initial & Format(Now(), "yyMMdd") & "01"
            End If
            GetKodeCustomerTrans = returns
        Finally
            If Not (MyDataReader Is Nothing) Then
                MyDataReader.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Any code other than "1" to "4", including Nothing, yields an empty string.
    ''' </summary>
    Function CekStatusPengeluaranDana(ByVal Kode_Status As String) As String
        Select Case Kode_Status
            Case "1"
                CekStatusPengeluaranDana = "1 -> Transaksi Diinput"
            Case "2"
                CekStatusPengeluaranDana = "2 -> Otorisasi Approval"
            Case "3"
                CekStatusPengeluaranDana = "3 -> No Referensi Diinput"
            Case "4"
                CekStatusPengeluaranDana = "4 -> Jurnal Dibuat"
            Case Else
                CekStatusPengeluaranDana = ""
        End Select
    End Function


    ''' <summary>
    ''' Only 180, 365 and 730 days are recognised, and they are converted to calendar months or
    ''' years rather than counts of days.
    ''' </summary>
    Public Function Garansi_Valid(ByVal SalesDate As Date, ByVal TodaysDate As Date, ByVal Jumlah_Hari_Garansi As Integer) As Boolean
        Dim DeadlineGaransi As Date

        Select Case Jumlah_Hari_Garansi
            Case 180
                DeadlineGaransi = DateAdd(DateInterval.Month, 6, SalesDate)
            Case 365
                DeadlineGaransi = DateAdd(DateInterval.Year, 1, SalesDate)
            Case 730
                DeadlineGaransi = DateAdd(DateInterval.Year, 2, SalesDate)
            Case Else
                ' For any other length, the deadline is the day before the sale. This makes the
                ' warranty invalid from the sale date onward.
                DeadlineGaransi = DateAdd(DateInterval.Day, -1, SalesDate)
        End Select
        ' Both dates are formatted as yyyy-MM-dd so the string comparison follows date order and
        ' ignores the time of day. The last day of the deadline therefore still counts as valid.
        If Format(DeadlineGaransi, "yyyy-MM-dd") < Format(TodaysDate, "yyyy-MM-dd") Then
            Garansi_Valid = False
        Else
            Garansi_Valid = True
        End If
    End Function

    Public Sub PrintLogoOnly()
        Dim VBPrinter3 As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        Dim MyPrintDocument As New System.Drawing.Printing.PrintDocument

        ' Targets the printer reported by the compatibility Printer object's DeviceName. A new
        ' PrintDocument is created on every call, so the handler is never attached twice to the
        ' same document.
        MyPrintDocument.PrinterSettings.PrinterName = VBPrinter3.DeviceName
        AddHandler MyPrintDocument.PrintPage, AddressOf PrintLogoPage
        MyPrintDocument.Print()

    End Sub

    Public Sub PrintLogoPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim logo As Image
        ' Loads the logo from a fixed path on each page. The image is drawn into a 180×70 area at
        ' the top-left of the page and disposed straight away.
        logo = Image.FromFile("C:\logo.png")
        e.Graphics.DrawImage(logo, 0, 0, 180, 70)
        logo.Dispose()

    End Sub

End Module
