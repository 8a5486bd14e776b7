' Helpers for stock, customer, status, warranty and printing work. The two Galo2 readers pack one
' purchase_details row into a pipe-delimited string. The two customer-code builders return the
' next sequence number for a prefix plus today's yyMMdd. The Trans variants read through
' OpenTrans, and the customer one adds updlock/holdlock so the range it reads stays locked until
' its transaction ends. The other routines map status codes to labels, test warranty expiry and
' print a logo.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Module General_Module


    Public Function GetGalo2(ByVal Urutan As Integer) As String
        SQL = "Select * from purchase_details where urut = '" & Urutan & "'"
        ' The result has ten fields in a fixed order, from kode_stock_owner through harga_jual, so
        ' callers splitting on "|" depend on that order. A missing row gives "".
        Using myRead As SqlDataReader = Open(SQL, False)
            If myRead.Read = True Then
                GetGalo2 = myRead.Item("kode_stock_owner") & "|" & myRead.Item("kode_jenis") & "|" & myRead.Item("kode_merk") & "|" & myRead.Item("kode_kategori") & "|" & myRead.Item("kode_barang") & "|" & myRead.Item("kode_modal") & "|" & myRead.Item("kode_supplier") & "|" & myRead.Item("sisa") & "|" & myRead.Item("harga") & "|" & myRead.Item("harga_jual")
            Else
                GetGalo2 = ""
            End If
        End Using
    End Function

    Public Function GetGalo2Trans(ByVal Urutan As Integer) As String
        SQL = "Select * from purchase_details where urut = '" & Urutan & "'"
        ' This is the same packing as GetGalo2, but read through OpenTrans instead of Open.
        Using myRead As SqlDataReader = OpenTrans(SQL, False)
            If myRead.Read = True Then
                GetGalo2Trans = myRead.Item("kode_stock_owner") & "|" & myRead.Item("kode_jenis") & "|" & myRead.Item("kode_merk") & "|" & myRead.Item("kode_kategori") & "|" & myRead.Item("kode_barang") & "|" & myRead.Item("kode_modal") & "|" & myRead.Item("kode_supplier") & "|" & myRead.Item("sisa") & "|" & myRead.Item("harga") & "|" & myRead.Item("harga_jual")
            Else
                GetGalo2Trans = ""
            End If
        End Using
    End Function

    Public Function GetKodeCustomer(ByVal Initial As String) As String
        GetKodeCustomer = ""
        Dim PRS As String

        PRS = Initial & Format(Now(), "yyMMdd")
        OpenConn()

        ' The filter compares seven characters, and PRS has six date digits, so codes match only
        ' when Initial is one character.
        SQL = "Select top 1 kode_customer From Customers Where Kode_Perusahaan = '" & SqlLiteralText(KodePerusahaan) & "' and "
        SQL = SQL & "left(kode_customer,7) = '" & SqlLiteralText(PRS) & "' "
        ' Ordering by length first keeps a three-digit suffix ahead of "99", which plain
        ' descending text order would rank higher.
        SQL = SQL & "order by len(kode_customer) desc, kode_customer desc"
        Using myRead As SqlDataReader = Open(SQL, False)
            If myRead.Read = True Then

                ' The sequence starts at character 8. For a latest code of Initial + date + "07",
                ' Val gives 7 and the new code ends "08". After 99, Format yields "100".
                Dim Urutan As Integer : Urutan = Val(Mid(myRead.Item("kode_customer"), 8)) + 1
                GetKodeCustomer = PRS & Format(Urutan, "00")

            Else
                GetKodeCustomer = PRS & "01"
            End If
        End Using

        CloseConn()
    End Function

    Public Function GetKodeCustomerTrans(ByVal Initial As String) As String
        ' The same prefix rule as GetKodeCustomer applies. The lock hints keep concurrent
        ' transactional callers from computing the same next code.
        SQL = "Select top 1 * From Customers with (updlock, holdlock) Where Kode_Perusahaan = '" & SqlLiteralText(KodePerusahaan) & "' and "
        SQL = SQL & "left(kode_customer,7) = '" & SqlLiteralText(Initial & Format(Now, "yyMMdd")) & "' "
        SQL = SQL & "order by len(kode_customer) desc, kode_customer desc"
        Using myRead As SqlDataReader = OpenTrans(SQL, False)
            If myRead.Read = True Then

                Dim Urutan As Integer : Urutan = Val(Mid(myRead.Item("kode_customer"), 8)) + 1

                ' Numbers 1 to 9 get a leading zero. Larger numbers are appended as they are, so
                ' 12 gives "12".
                Select Case Urutan
                    Case 1 To 9
                        GetKodeCustomerTrans = Initial & Format(Now(), "yyMMdd") & "0" & Urutan
                    Case Else
                        GetKodeCustomerTrans = Initial & Format(Now(), "yyMMdd") & Urutan
                End Select

            Else
                GetKodeCustomerTrans = Initial & Format(Now(), "yyMMdd") & "01"
            End If
        End Using
    End Function
    Private Function SqlLiteralText(ByVal Value As String) As String
        ' Nothing becomes an empty literal, and doubled quotes keep the value inside the SQL
        ' string.
        If Value Is Nothing Then Return ""
        Return Value.Replace("'", "''")
    End Function
    Public Function CekStatusPengeluaranDana(ByVal Kode_Status As String) As String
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
    Public Function Garansi_Valid(ByVal SalesDate As Date, ByVal TodaysDate As Date, ByVal Jumlah_Hari_Garansi As Integer) As Boolean
        Dim Calculator_Date As Date

        ' Only 180, 365 and 730 days map to calendar periods. Any other value sets the limit to
        ' the day before the sale, so it is valid only when today precedes the sale date.
        Select Case Jumlah_Hari_Garansi
            Case 180
                Calculator_Date = DateAdd(DateInterval.Month, 6, SalesDate)
            Case 365
                Calculator_Date = DateAdd(DateInterval.Year, 1, SalesDate)
            Case 730
                Calculator_Date = DateAdd(DateInterval.Year, 2, SalesDate)
            Case Else
                Calculator_Date = DateAdd(DateInterval.Day, -1, SalesDate)
        End Select

        ' The yyyy-MM-dd text sorts like the dates and drops the time of day. The expiry day
        ' itself still counts as valid.
        If Format(Calculator_Date, "yyyy-MM-dd") < Format(TodaysDate, "yyyy-MM-dd") Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Sub PrintLogoOnly()
        Dim Print As New Printer
        Dim PrintLogo As New System.Drawing.Printing.PrintDocument()

        ' The print job goes to the printer currently selected in the PowerPacks Printer.
        PrintLogo.PrinterSettings.PrinterName = Print.DeviceName
        AddHandler PrintLogo.PrintPage, AddressOf PrintLogoPage
        PrintLogo.Print()
    End Sub

    Public Sub PrintLogoPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Gambar As System.Drawing.Image
        Gambar = System.Drawing.Image.FromFile("C:\logo.png")
        ' The logo is drawn at the page's top-left, scaled to 180 by 70. It is then disposed to
        ' release the image file.
        e.Graphics.DrawImage(Gambar, 0, 0, 180, 70)
        Gambar.Dispose()
    End Sub

End Module
