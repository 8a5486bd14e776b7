Imports IxsaDex.General
Imports System.Data.SqlClient

Partial Module General_Module

    ''' <summary>
    ''' Multiplies price by quantity, then applies four cascading percentage discounts. Each
    ''' discount is taken from what remains after the previous one and rounded to 2 decimals. For
    ''' example, a gross of 30000 with 10% then 5% gives D1 = 3000, leaving 27000, then D2 = 1350,
    ''' leaving 25650. A zero percentage leaves the total unchanged.
    ''' </summary>
    Public Function HitungTotalRetur(ByVal Jumlah As Integer, ByVal Harga As Double, ByVal xD1 As Double, ByVal xD2 As Double, ByVal xD3 As Double, ByVal xD4 As Double) As Double

        Dim Total As Double = 0
        Dim D1 As Double = 0
        Dim D2 As Double = 0
        Dim D3 As Double = 0
        Dim D4 As Double = 0
        Total = ChangeDotToNothing(CStr(Harga)) * ChangeDotToNothing(CStr((Jumlah)))
        D1 = Math.Round(ChangeDotToNothing(CStr(Total)) / 100 * ChangeDotToComma(CStr(xD1)), 2)
        Total = Total - D1
        D2 = Math.Round(ChangeDotToNothing(CStr(Total)) / 100 * ChangeDotToComma(CStr(xD2)), 2)
        Total = Total - D2
        D3 = Math.Round(ChangeDotToNothing(CStr(Total)) / 100 * ChangeDotToComma(CStr(xD3)), 2)
        Total = Total - D3
        D4 = Math.Round(ChangeDotToNothing(CStr(Total)) / 100 * ChangeDotToComma(CStr(xD4)), 2)
        Total = Total - D4
        ' AwayFromZero rounds a half up, so 25650.5 becomes 25651. Math.Round's default would
        ' round to the even neighbour instead.
        Total = Math.Round(Total, 0, MidpointRounding.AwayFromZero)
        Return Total

    End Function

    ''' <summary>
    ''' Returns True only when the first matching barang row has Konsinyasi equal to "Y". When no
    ''' row matches, the function reaches its end without a Return and so yields False.
    ''' </summary>
    Public Function CekKonsinyasi(ByVal xKodePerusahaan As String, ByVal xKode_Stock_Owner As String, ByVal xKode_Barang As String) As Boolean

        Dim sSQL As String = ""
        sSQL = "Select Konsinyasi from barang where kode_perusahaan = '" & xKodePerusahaan & "' and "
        sSQL = sSQL & "kode_stock_owner = '" & xKode_Stock_Owner & "' and kode_barang = '" & xKode_Barang & "'"
        Using ds As DataSet = BindingTrans(sSQL, False)
            If ds.Tables("MyTable").Rows.Count <> 0 Then
                With ds.Tables("MyTable")
                    If .Rows(0).Item("konsinyasi") = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                End With
            End If
        End Using

    End Function

    ''' <summary>
    ''' Sums debit and kredit over the detail lines of every journal with this Ref_No. It returns
    ''' True when the two totals differ. The aggregate always returns one row, and ISNULL makes the
    ''' sums 0 when nothing matches, so an unknown Ref_No gives False.
    ''' </summary>
    Public Function TidakBalance(ByVal Ref_No As String) As Boolean

        SQL = "Select isnull(sum(b.debit),0) as D, isnull(sum(b.kredit),0) as K "
        SQL = SQL & "From Jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_voucher = b.kode_voucher "
        SQL = SQL & "where Ref_No = '" & Ref_No & "'"
        Using ds As DataSet = BindingTrans(SQL, False)
            If ds.Tables("MyTable").Rows.Count <> 0 Then
                With ds.Tables("MyTable")
                    If .Rows(0).Item("d") <> .Rows(0).Item("k") Then 'tdk balance
                        Return True
                    Else
                        Return False
                    End If
                End With
            End If
        End Using

    End Function

    ''' <summary>
    ''' Same balance test as TidakBalance, but limited to the single voucher code given.
    ''' </summary>
    Public Function TidakBalance1(ByVal Kode_Voucher As String) As Boolean

        SQL = "Select isnull(sum(b.debit),0) as D, isnull(sum(b.kredit),0) as K "
        SQL = SQL & "From Jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_voucher = b.kode_voucher "
        SQL = SQL & "where a.kode_voucher = '" & Kode_Voucher & "'"
        Using ds As DataSet = BindingTrans(SQL, False)
            If ds.Tables("MyTable").Rows.Count <> 0 Then
                With ds.Tables("MyTable")
                    If .Rows(0).Item("d") <> .Rows(0).Item("k") Then 'tdk balance
                        Return True
                    Else
                        Return False
                    End If
                End With
            End If
        End Using

    End Function

    ''' <summary>
    ''' Builds the next initial code for the chosen cash or bank table. It reads the highest
    ''' existing inisial with the table's two-letter prefix and adds 1 to its last two characters.
    ''' The result is zero-padded below 10, so KM07 becomes KM08 and KM09 becomes KM10. When the
    ''' table has no such row, the result is the prefix followed by 01.
    ''' </summary>
    Public Function GetLastInitial(ByVal PilihJurnal As JenisJurnal, ByVal Kode_Perusahaan As String) As String

        Dim TableName As String = ""
        Dim xInisial As String = ""
        Dim Y As Integer

        Select Case PilihJurnal
            Case JenisJurnal.Kas_Masuk
                TableName = "Kas_Masuk"
                xInisial = "KM"
            Case JenisJurnal.Kas_Keluar
                TableName = "Kas_Keluar"
                xInisial = "KK"
            Case JenisJurnal.Bank_Masuk
                TableName = "Bank_Masuk"
                xInisial = "BM"
            Case JenisJurnal.Bank_Keluar
                TableName = "Bank_Keluar"
                xInisial = "BK"
        End Select
        Using dr As SqlDataReader = Open("select top 1 * from " & TableName & " where left(inisial,2) = '" & xInisial & "' and kode_perusahaan = '" & Kode_Perusahaan & "' order by inisial desc")
            If dr.Read Then
                Y = Right(dr.Item("inisial"), 2) + 1
                Select Case Y
                    Case 0 To 9
                        Return xInisial & "0" & CStr(Y)
                    Case Else
                        Return xInisial & CStr(Y)
                End Select
            Else
                Return xInisial & "01"
            End If
        End Using

    End Function

    ''' <summary>
    ''' Returns True when Auth_Center holds a row for the current company, the current user and the
    ''' named permission. Otherwise it returns False, and shows a warning first unless Popup_Message
    ''' is False.
    ''' </summary>
    Public Function Grant_Oto(ByVal Your_Auth_Name As String, Optional ByVal Popup_Message As Boolean = True) As Boolean
        OpenConn()
        SQL = "Select userid from Auth_Center where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "' and "
        SQL = SQL & "auth_name = '" & Your_Auth_Name & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                Return True
            Else
                If Popup_Message = True Then
                    MessageBox.Show("Anda tidak memiliki otorisasi untuk melakukan " & vbCr & Your_Auth_Name & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' KodeLengkap must hold at least seven pipe-separated parts, in this order: stock owner,
    ''' jenis, merk, kategori, barang, modal, supplier. With fewer parts the xSplit indexing throws.
    ''' Each part is trimmed and its single quotes are doubled. The result is
    ''' "stock|harga_beli|harga_jual", or an empty string when no item matches.
    ''' </summary>
    Public Function CekStock(ByVal KodeLengkap As String) As String

        Dim MyCode As String = KodeLengkap
        ' xSplit is a module-level field, so each call overwrites whatever another routine last
        ' stored there.
        xSplit = MyCode.Split("|")
        SQL = "select stock,harga_beli,harga_jual from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and kode_modal = '" & xSplit(5).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                Return dr.Item("stock") & "|" & dr.Item("harga_beli") & "|" & dr.Item("harga_jual")
            Else
                Return ""
            End If
        End Using

    End Function

    ''' <summary>
    ''' Same lookup and return format as CekStock. The only difference is that it reads through
    ''' OpenTrans instead of Open.
    ''' </summary>
    Public Function CekStockTrans(ByVal KodeLengkap As String) As String

        Dim MyCode As String = KodeLengkap
        xSplit = MyCode.Split("|")
        SQL = "select stock,harga_beli,harga_jual from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and kode_modal = '" & xSplit(5).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
        Using dr As SqlDataReader = OpenTrans(SQL, False)
            If dr.Read Then
                Return dr.Item("stock") & "|" & dr.Item("harga_beli") & "|" & dr.Item("harga_jual")
            Else
                Return ""
            End If
        End Using

    End Function

    ''' <summary>
    ''' Counts the rows in TableName for this company and invoice number, then compares the count
    ''' with the ListView's item count. It returns True when they differ.
    ''' </summary>
    Public Function FnNotEqual(ByVal TableName As String, ByVal InvoiceNumberField As String, ByVal InvoiceNumber As String, ByVal MyListview As ListView, Optional ByVal ExtParam As String = "") As Boolean

        OpenConn()
        SQL = "Select isnull(count(*),0) as jlh from " & TableName & " where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & InvoiceNumberField & " = '" & InvoiceNumber & "'"
        ' ExtParam is appended right after the invoice condition with no separator, so it must
        ' begin with its own space and connective, such as " and ...".
        If ExtParam <> "" Then SQL = SQL & ExtParam
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                If dr.Item("jlh") <> MyListView.Items.Count Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Using
        CloseConn()

    End Function

    ''' <summary>
    ''' Compares the database sum of QtyField for this invoice with the sum of one ListView column.
    ''' It returns True when the two totals differ.
    ''' </summary>
    Public Function FnNotEqual1(ByVal TableName As String, ByVal InvoiceNumberField As String, ByVal InvoiceNumber As String, ByVal QtyField As String, ByVal MyListview As ListView, ByVal QtyColumnNumber As Integer, Optional ByVal ExtParam As String = "") As Boolean

        OpenConn()
        Dim xQty1 As Integer = 0
        Dim xQty2 As Integer = 0
        SQL = "Select isnull(sum(" & QtyField & "),0) as jlh from " & TableName & " where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & InvoiceNumberField & " = '" & InvoiceNumber & "'"
        If ExtParam <> "" Then SQL = SQL & ExtParam
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                xQty1 = dr.Item("jlh")
            End If
        End Using

        Dim z As Integer
        ' QtyColumnNumber indexes SubItems, where index 0 is the item's own text and the first
        ' extra column is index 1.
        For z = 0 To MyListView.Items.Count - 1
            xQty2 = xQty2 + ChangeDotToNothing(MyListView.Items(z).SubItems(QtyColumnNumber).Text)
        Next

        If xQty1 <> xQty2 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns a running account balance. It starts from the stored balance of the previous period.
    ''' It then adds journal movements from the first of the month up to xTanggal1, and finally adds
    ''' the movements within xTanggal1 to xTanggal2.
    ''' </summary>
    Public Function GetSaldoBerjalan(ByVal xKodePerusahaan As String, ByVal xKodeProyek As String, ByVal xTahun As String, ByVal xKodeAccount As String, ByVal xTanggal1 As String, ByVal xTanggal2 As String, ByVal xParameter As String, ByVal Flag_LR As Boolean, ByVal PosNeraca As String) As Double

        Dim sSQL As String
        Dim Flag As Boolean = False
        Dim TahunNow As String
        ' xTahun is a month followed by a four-digit year. A six-character value takes two month
        ' digits, otherwise one. The previous period is month minus one in the same year; month
        ' "1" becomes "12" of the year before. The lookup key is year then month without padding,
        ' so month 11 of a year looks up that year followed by 10.
        If xTahun.Trim.Length = 6 Then
            TahunNow = Left(xTahun, 2)
        Else
            TahunNow = Left(xTahun, 1)
        End If

        If TahunNow = "1" Then
            TahunNow = "12"
            xTahun = Val(Right(xTahun, 4)) - 1
        Else
            TahunNow = Val(TahunNow) - 1
            xTahun = Right(xTahun, 4)
        End If

        Dim GetJumlah As Double = 0

        ''Awal Tahun
        If xParameter = "1" Then
            If Flag_LR = True Then
                sSQL = "Select a.*,b.posisi "
                sSQL = sSQL & "from saldo_LR as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
                sSQL = sSQL & "a.kode_account = b.kode_account "
                sSQL = sSQL & "where a.kode_perusahaan = '" & xKodePerusahaan & "' and a.tahun = '" & xTahun & TahunNow & "' and "
                sSQL = sSQL & "left(a.kode_account,3) = '" & xKodeAccount & "'"
            Else
                sSQL = "Select a.*,b.posisi "
                sSQL = sSQL & "from saldo as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
                sSQL = sSQL & "a.kode_account = b.kode_account "
                sSQL = sSQL & "where a.kode_perusahaan = '" & xKodePerusahaan & "' and a.tahun = '" & xTahun & TahunNow & "' and "
                sSQL = sSQL & "left(a.kode_account,3) = '" & xKodeAccount & "'"
            End If
        Else
            If Flag_LR = True Then
                sSQL = "Select a.*,b.posisi "
                sSQL = sSQL & "from saldo_LR as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
                sSQL = sSQL & "a.kode_account = b.kode_account "
                sSQL = sSQL & "where a.kode_perusahaan = '" & xKodePerusahaan & "' and a.tahun = '" & xTahun & TahunNow & "' and "
                sSQL = sSQL & "a.kode_account = '" & xKodeAccount & "'"
            Else
                sSQL = "Select a.*,b.posisi "
                sSQL = sSQL & "from saldo as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
                sSQL = sSQL & "a.kode_account = b.kode_account "
                sSQL = sSQL & "where a.kode_perusahaan = '" & xKodePerusahaan & "' and a.tahun = '" & xTahun & TahunNow & "' and "
                sSQL = sSQL & "a.kode_account = '" & xKodeAccount & "'"
            End If
        End If

        Using ds As DataSet = Binding(sSQL, False)
            With ds.Tables("MyTable")
                Dim i As Integer
                For i = 0 To .Rows.Count - 1
                    ' Under PosNeraca "KIRI", accounts with posisi D add their stored saldo and
                    ' the others subtract it. The signs are reversed for the other side.
                    If PosNeraca = "KIRI" Then
                        If .Rows(i).Item("posisi") = "D" Then
                            GetJumlah = GetJumlah + .Rows(i).Item("saldo")
                        Else
                            GetJumlah = GetJumlah - .Rows(i).Item("saldo")
                        End If
                    Else
                        If .Rows(i).Item("posisi") = "D" Then
                            GetJumlah = GetJumlah - .Rows(i).Item("saldo")
                        Else
                            GetJumlah = GetJumlah + .Rows(i).Item("saldo")
                        End If
                    End If
                    Flag = True

                Next
                Dim xTgl1, xTgl2 As String
                Dim xJmlHari As Integer
                ' When xTanggal1 is not the first of the month, the movements from day 01 to the
                ' day before xTanggal1 are added first. xTanggal1 is expected as yyyy-MM-dd, so
                ' day 15 gives the range 01 to 14.
                If Right(xTanggal1, 2) <> "01" Then
                    xTgl1 = Left(xTanggal1, 8) & "01"
                    xJmlHari = Right(xTanggal1, 2) - 1
                    xTgl2 = Left(xTanggal1, 8) & Right("0" & CStr(xJmlHari), 2)
                    sSQL = "SP_Get_Jurnal_LR_N '" & xKodePerusahaan & "','" & xKodeProyek & "','" & xTgl1 & " 00:00:00','" & xTgl2 & " 23:59:59','" & xKodeAccount & "'"
                    Using ds1 As DataSet = Binding(sSQL, False)
                        Dim n As Integer
                        For n = 0 To ds1.Tables("MyTable").Rows.Count - 1
                            ' In this month-to-date pass, the sign depends only on posisi: D
                            ' accounts add debit minus kredit and the others add kredit minus
                            ' debit, on either PosNeraca side.
                            If PosNeraca = "KIRI" Then
                                If ds1.Tables("MyTable").Rows(n).Item("posisi") = "D" Then
                                    GetJumlah = GetJumlah + ds1.Tables("MyTable").Rows(n).Item("debit") - ds1.Tables("MyTable").Rows(n).Item("kredit")
                                Else
                                    GetJumlah = GetJumlah + ds1.Tables("MyTable").Rows(n).Item("kredit") - ds1.Tables("MyTable").Rows(n).Item("debit")
                                End If
                            Else
                                If ds1.Tables("MyTable").Rows(n).Item("posisi") = "D" Then
                                    GetJumlah = GetJumlah + ds1.Tables("MyTable").Rows(n).Item("debit") - ds1.Tables("MyTable").Rows(n).Item("kredit")
                                Else
                                    GetJumlah = GetJumlah + ds1.Tables("MyTable").Rows(n).Item("kredit") - ds1.Tables("MyTable").Rows(n).Item("debit")
                                End If
                            End If
                        Next
                    End Using
                End If
            End With
            Dim Flag1 As Boolean = False
            Dim GetD, GetK As Double
            GetD = 0
            GetK = 0
            ' Adds the movements of the requested range itself, using the same stored procedure.
            sSQL = "SP_Get_Jurnal_LR_N '" & xKodePerusahaan & "','" & xKodeProyek & "','" & xTanggal1 & " 00:00:00','" & xTanggal2 & " 23:59:59','" & xKodeAccount & "'"
            Using ds2 As DataSet = Binding(sSQL, False)
                With ds2.Tables("MyTable")
                    Dim i As Integer
                    For i = 0 To .Rows.Count - 1
                        ' For a six-character account, each row adds its movement on its own
                        ' posisi's natural side. Flag1 records that some row lay on the side
                        ' opposite PosNeraca: posisi other than D under KIRI, or D otherwise.
                        ' Other lengths also keep running debit and credit totals for the sign
                        ' decision below.
                        If Len(xKodeAccount) = 6 Then
                            If PosNeraca = "KIRI" Then
                                If .Rows(i).Item("posisi") = "D" Then
                                    GetJumlah = GetJumlah + .Rows(i).Item("debit") - .Rows(i).Item("kredit")
                                Else
                                    GetJumlah = GetJumlah + .Rows(i).Item("kredit") - .Rows(i).Item("debit")
                                    Flag1 = True
                                End If
                            Else
                                If .Rows(i).Item("posisi") = "D" Then
                                    GetJumlah = GetJumlah + .Rows(i).Item("debit") - .Rows(i).Item("kredit")
                                    Flag1 = True
                                Else
                                    GetJumlah = GetJumlah + .Rows(i).Item("kredit") - .Rows(i).Item("debit")
                                End If
                            End If
                        Else
                            GetD = GetD + .Rows(i).Item("debit")
                            GetK = GetK + .Rows(i).Item("kredit")
                            If PosNeraca = "KIRI" Then
                                If .Rows(i).Item("posisi") = "D" Then
                                    GetJumlah = GetJumlah + .Rows(i).Item("debit") - .Rows(i).Item("kredit")
                                Else
                                    GetJumlah = GetJumlah - .Rows(i).Item("kredit") + .Rows(i).Item("debit")
                                    Flag1 = True
                                End If
                            Else
                                If .Rows(i).Item("posisi") = "D" Then
                                    GetJumlah = GetJumlah - .Rows(i).Item("debit") + .Rows(i).Item("kredit")
                                    Flag1 = True
                                Else
                                    GetJumlah = GetJumlah + .Rows(i).Item("kredit") - .Rows(i).Item("debit")
                                End If
                            End If
                        End If
                    Next
                End With
                ' Sets the final sign. For a six-character account, the whole balance, opening
                ' amount included, is negated when Flag1 was set. Otherwise it is negated when
                ' credits exceed debits under KIRI, or debits exceed credits on the other side.
                ' For example, with KIRI, debits of 100 and credits of 300 flip the sign.
                If Len(xKodeAccount) = 6 Then
                    If Flag1 = True Then GetJumlah = -1 * GetJumlah
                Else
                    If PosNeraca = "KIRI" Then
                        If GetK > GetD Then GetJumlah = -1 * GetJumlah
                    Else
                        If GetD > GetK Then GetJumlah = -1 * GetJumlah
                    End If
                End If
            End Using
        End Using

        Return GetJumlah

    End Function


End Module
