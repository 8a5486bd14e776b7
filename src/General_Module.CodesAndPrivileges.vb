' Shared helpers for the rest of the program: reading positional '1'/'0' access-flag strings,
' sorting ListView rows by a numeric column, a keyed digit substitution (Enkripsi/Dekripsi),
' rounding up to hundreds, Code 128 checksum text and ZXing QR bitmaps, fixed print offsets, and
' splitting account codes. The functions keep no shared state and can be called in any order.
' ConvPriviledge and CekAksesJurnal read the same style of flag string, each character standing
' for one right. Enkripsi and Dekripsi must be given the same 10-character key.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports ZXing
Imports ZXing.Common

Imports System.Management
Imports System.Net.Mail

Partial Module General_Module
#Region "Konversi Hak Akses"
    ''' <summary>
    ''' Each privilege maps to one character position, with a document right followed by its journal
    ''' right (positions 1 to 12). A string shorter than the position yields an empty Mid, so the
    ''' right reads as False; a PriviledgeType not listed falls out of the Select and returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Function ConvPriviledge(ByVal PriviledgeString As String, ByVal PriviledgeType As Priviledges) As Boolean
        Select Case PriviledgeType
            Case Priviledges.Faktur_Pembelian
                If Mid(PriviledgeString, 1, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Jurnal_Faktur_Pembelian
                If Mid(PriviledgeString, 2, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Faktur_Penjualan
                If Mid(PriviledgeString, 3, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Jurnal_Faktur_Penjualan
                If Mid(PriviledgeString, 4, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Faktur_Retur_Pembelian
                If Mid(PriviledgeString, 5, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Jurnal_Faktur_Retur_Pembelian
                If Mid(PriviledgeString, 6, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Faktur_Retur_Penjualan
                If Mid(PriviledgeString, 7, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Jurnal_Faktur_Retur_Penjualan
                If Mid(PriviledgeString, 8, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Kwitansi_Pembelian
                If Mid(PriviledgeString, 9, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Jurnal_Kwitansi_Pembelian
                If Mid(PriviledgeString, 10, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Kwitansi_Penjualan
                If Mid(PriviledgeString, 11, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            Case Priviledges.Jurnal_Kwitansi_Penjualan
                If Mid(PriviledgeString, 12, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If
        End Select
    End Function
#End Region

#Region "Sort Numbering"
    Public Sub SortNumberListView(ByVal LstView As ListView, ByVal SortCol As Short, ByVal Ascending As Boolean)
        Dim I As Short, J As Short, TempItem As String, CI As Short

        With LstView

            For I = 0 To .Items.Count - 1

                For J = I + 1 To .Items.Count - 1

                    If Ascending = True Then

                        If Val(.Items(I).SubItems(SortCol).Text) > Val(.Items(J).SubItems(SortCol).Text) Then

                            For CI = 0 To .Columns.Count - 1

                                TempItem = .Items(I).SubItems(CI).Text
                                .Items(I).SubItems(CI).Text = .Items(J).SubItems(CI).Text
                                .Items(J).SubItems(CI).Text = TempItem

                            Next

                        End If

                    Else

                        If Val(.Items(I).SubItems(SortCol).Text) < Val(.Items(J).SubItems(SortCol).Text) Then

                            For CI = 0 To .Columns.Count - 1

                                TempItem = .Items(I).SubItems(CI).Text
                                .Items(I).SubItems(CI).Text = .Items(J).SubItems(CI).Text
                                .Items(J).SubItems(CI).Text = TempItem

                            Next

                        End If

                    End If

                Next

            Next

        End With

    End Sub
#End Region

#Region "Encode & Decode String"

    ''' <summary>
    ''' Returns "" unless the trimmed key has exactly 10 characters, the value is not blank and it
    ''' does not start with a digit 1-9. Each upper-cased character is written as its 1-based
    ''' position in the key, with position 10 written as "0". A digit d repeats the last output
    ''' character d-1 times, spaces are dropped, and characters not in the key add nothing. Example
    ''' with key ABCDEFGHIJ: "BA2" gives "2", "1", then one extra "1", so "211".
    ''' </summary>
    Public Function Enkripsi(ByVal Key As String, ByVal Value As String) As String

        If Key.Trim.Length <> 10 Then Return ""

        If Value.Trim.Length = 0 Then Return ""

        'Pengecekan karakter pertama tidak boleh angka
        If Asc(Mid(Value.Trim.ToUpper, 1, 1)) >= Asc("1") And Asc(Mid(Value.Trim.ToUpper, 1, 1)) <= Asc("9") Then Return ""

        Dim Hasil As String = ""

        For I As Integer = 0 To Value.Trim.Length - 1

            'Pengecekan fc 32 (SPACE) tidak perlu diproses 
            If Mid(Value.Trim.ToUpper, I + 1, 1) = " " Then

            ElseIf Asc(Mid(Value.Trim.ToUpper, I + 1, 1)) >= Asc("1") And Asc(Mid(Value.Trim.ToUpper, I + 1, 1)) <= Asc("9") Then

                ' The digit character is converted implicitly, so "3" runs J from 0 to 1 and
                ' appends two copies.
                For J As Double = 0 To Mid(Value.Trim, I + 1, 1) - 2

                    Hasil += Right(Hasil, 1)

                Next

            Else

                For J As Integer = 0 To Key.Trim.Length - 1

                    ' Matching is case-insensitive; if the key repeats a letter, Exit For keeps
                    ' the first position.
                    If Mid(Value.Trim.ToUpper, I + 1, 1) = Mid(Key.Trim.ToUpper, J + 1, 1) Then

                        If J + 1 = 10 Then
                            Hasil += "0"
                        Else
                            Hasil += CStr(J + 1)
                        End If

                        Exit For

                    End If

                Next

            End If

        Next

        Return Hasil

    End Function

    ''' <summary>
    ''' Turns each digit back into a key character: "0" gives the last key character, 1-9 the
    ''' character at that position, taken from Key with its own case. Digit runs made by Enkripsi
    ''' are not folded back, so with key ABCDEFGHIJ "211" decodes to "BAA", not "BA2".
    ''' </summary>
    Public Function Dekripsi(ByVal Key As String, ByVal Value As String) As String

        If Key.Trim.Length <> 10 Then Return ""

        If Value.Trim.Length = 0 Then Return ""

        Dim SisaKarakter As String
        Dim SisaJumlah As Integer
        Dim JmlKarakter As Integer
        Dim sNum As String
        Dim Hasil As String = ""

        For I As Integer = 0 To Value.Trim.Length - 1

            For J As Integer = 0 To Key.Trim.Length - 1

                ' Each character is compared with a number, so it is converted to a number first;
                ' a "0" ends the inner loop at once.
                If Mid(Value.Trim.ToUpper, I + 1, 1) = 0 Then

                    Hasil += Mid(Key, Key.Trim.Length, 1)
                    Exit For

                End If

                If Mid(Value.Trim.ToUpper, I + 1, 1) = J + 1 Then

                    Hasil += Mid(Key, J + 1, 1)
                    Exit For

                End If
            Next

        Next

        SisaKarakter = Right(Hasil, 1)
        SisaJumlah = 0
        sNum = ""
        JmlKarakter = 0

        Return Hasil

    End Function


#End Region

#Region "Math"
    ''' <summary>
    ''' Rounds up to the next multiple of 100, treating the last two characters of the text as the
    ''' remainder. "1250" gives 1250 - 50 + 100 = 1300, "1200" stays 1200, any value from just above
    ''' 0 to 99 gives 100, and zero, negatives or non-numeric text give 0.
    ''' </summary>
    Public Function Bulatkan(ByVal Angka As String) As Double
        If Not IsNumeric(Angka) Then Return 0
        If Val(Angka) > 99 Then
            'bulatkan
            Dim SisaN As Double = Val(Right(Angka, 2))
            If SisaN = 0 Then
                Return Angka
            Else
                Return Angka - SisaN + 100
            End If
        Else
            If Val(Angka) > 0 And Val(Angka) <= 99 Then
                Return 100
            Else
                Return 0
            End If
        End If
    End Function
#End Region

#Region "Barcode"
    ''' <summary>
    ''' Builds Code 128 text with a mod-103 weighted checksum. Each character gets a value
    ''' (printable 33-126 as code minus 32, above 126 except 128 as code minus 50, 128 as 0,
    ''' anything else as 0 and output as a space), weighted by its 1-based position. Example "A":
    ''' 104 + 33×1 = 137, 137 mod 103 = 34, 34 + 32 = 66, so the check character is "B".
    ''' </summary>
    Public Function code128(ByVal ein As String) As String
        Dim check, su, c2, c3, c4, uk As Integer
        Dim cs As Long
        Dim s As String
        '        checksum startet immer mit 104
        s = ""
        cs = 104 'startcode
        For c2 = 1 To Len(ein)
            c3 = Asc(Mid(ein, c2, 1))
            c4 = c3
            If c3 = 128 Then
                c4 = 0
            Else
                If ((c3 >= 33) And (c3 <= 126)) Then
                    c4 = c3 - 32
                Else
                    If ((c3 > 126) And (c3 <> 128)) Then
                        c4 = c3 - 50
                    Else
                        c4 = 0
                        c3 = 32
                    End If
                End If
            End If
            cs = cs + (c4 * c2)
            s = s + Chr(c3)
        Next
        ' The checksum value is mapped back to a character with the same offsets used for the
        ' input: 0 becomes 128, up to 94 adds 32, above that adds 50.
        check = cs Mod 103
        If check = 0 Then
            check = 128
        Else
            If (check <= 94) Then
                check = check + 32
            Else
                check = check + 50
            End If
        End If
        ' Fixed characters are placed before the data and after the check character.
        code128 = Chr(&H9A) + s + Chr(check) + Chr(156)
    End Function
    ''' <summary>
    ''' Returns a 90×90 pixel QR bitmap typed as Object, so callers must cast it. Options is the
    ''' same object as qre, so the size set here is applied to those encoding options. Generate_QR_1
    ''' and Generate_QR_Grs differ only in size (65 and 80).
    ''' </summary>
    Public Function Generate_QR(ByVal isi As String) As Object
        Dim qre As New QrCode.QrCodeEncodingOptions
        qre.DisableECI = True
        qre.CharacterSet = "UTF-8"
        Dim qrw As New ZXing.BarcodeWriter()
        qrw.Options = qre
        qrw.Options.Width = 90
        qrw.Options.Height = 90
        qrw.Format = ZXing.BarcodeFormat.QR_CODE

        Dim Barcode_qr As Bitmap = qrw.Write(isi)
        Return Barcode_qr
    End Function
    Public Function Generate_QR_1(ByVal isi As String) As Object
        Dim qre As New QrCode.QrCodeEncodingOptions
        qre.DisableECI = True
        qre.CharacterSet = "UTF-8"
        Dim qrw As New ZXing.BarcodeWriter()
        qrw.Options = qre
        qrw.Options.Width = 65
        qrw.Options.Height = 65
        qrw.Format = ZXing.BarcodeFormat.QR_CODE

        Dim Barcode_qr As Bitmap = qrw.Write(isi)
        Return Barcode_qr
    End Function
    Public Function Generate_QR_Grs(ByVal isi As String) As Object
        Dim qre As New QrCode.QrCodeEncodingOptions
        qre.DisableECI = True
        qre.CharacterSet = "UTF-8"
        Dim qrw As New ZXing.BarcodeWriter()
        qrw.Options = qre
        qrw.Options.Width = 80
        qrw.Options.Height = 80
        qrw.Format = ZXing.BarcodeFormat.QR_CODE

        Dim Barcode_qr As Bitmap = qrw.Write(isi)
        Return Barcode_qr
    End Function
#End Region

#Region "print Barcode"
    ''' <summary>
    ''' Offset for slot jml: 0 for 0, 1800 per step for 1-9 (4 gives 7200). Other values leave the
    ''' result unassigned, which returns the Integer default 0.
    ''' </summary>
    Public Function Get_Jarak(ByVal jml As Integer) As Integer
        Select Case jml
            Case 0
                Get_Jarak = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                Get_Jarak = 1800 * jml
        End Select
    End Function
    ''' <summary>
    ''' Fixed offset table for slots 0-18, about 900 apart but not evenly (3 gives 2860, 4 gives
    ''' 3750). Slots outside 0-18 return 0.
    ''' </summary>
    Public Function Get_Jarak_QR_Baterai(ByVal jml As Integer) As Integer
        Select Case jml
            Case 0
                Get_Jarak_QR_Baterai = 160
            Case 1
                Get_Jarak_QR_Baterai = 1050
            Case 2
                Get_Jarak_QR_Baterai = 1960
            Case 3
                Get_Jarak_QR_Baterai = 2860
            Case 4
                Get_Jarak_QR_Baterai = 3750
            Case 5
                Get_Jarak_QR_Baterai = 4650
            Case 6
                Get_Jarak_QR_Baterai = 5550
            Case 7
                Get_Jarak_QR_Baterai = 6500
            Case 8
                Get_Jarak_QR_Baterai = 7400
            Case 9
                Get_Jarak_QR_Baterai = 8280
            Case 10
                Get_Jarak_QR_Baterai = 9220
            Case 11
                Get_Jarak_QR_Baterai = 10100
            Case 12
                Get_Jarak_QR_Baterai = 11000
            Case 13
                Get_Jarak_QR_Baterai = 11900
            Case 14
                Get_Jarak_QR_Baterai = 12880
            Case 15
                Get_Jarak_QR_Baterai = 13700
            Case 16
                Get_Jarak_QR_Baterai = 14580
            Case 17
                Get_Jarak_QR_Baterai = 15540
            Case 18
                Get_Jarak_QR_Baterai = 16450
        End Select
    End Function
#End Region

#Region "Account"
    ''' <summary>
    ''' S1, S2 and S3 split an account code into its first character, second character and last four
    ''' characters; "1201005" gives "1", "2" and "1005".
    ''' </summary>
    Public Function S1(ByVal Kode_Account As String) As String
        Return Left(Kode_Account, 1)
    End Function
    Public Function S2(ByVal Kode_Account As String) As String
        Return Mid(Kode_Account, 2, 1)
    End Function
    Public Function S3(ByVal Kode_Account As String) As String
        Return Right(Kode_Account, 4)
    End Function
    'Type Akses
    'Debet    : Faktur Pembelian
    'Kredit   : Faktur Penjualan
    'Debet    : Faktur Retur Jual
    'Kredit   : Faktur Retur Beli
    'Kredit   : Kwitansi Penjualan
    'Debet    : Kwitansi Pembelian

    Public Function CekAksesJurnal(ByVal Hak_Akses_Jurnal As String, ByVal Jenis_Jurnal As String) As Boolean
        ' Jenis_Jurnal is a string matched against numeric cases, so "0" to "4" select flag
        ' positions 1 to 5; any other value returns False.
        Select Case Jenis_Jurnal
            Case 0
                If Mid(Hak_Akses_Jurnal, 1, 1) = "1" Then Return True Else Return False
            Case 1
                If Mid(Hak_Akses_Jurnal, 2, 1) = "1" Then Return True Else Return False
            Case 2
                If Mid(Hak_Akses_Jurnal, 3, 1) = "1" Then Return True Else Return False
            Case 3
                If Mid(Hak_Akses_Jurnal, 4, 1) = "1" Then Return True Else Return False
            Case 4
                If Mid(Hak_Akses_Jurnal, 5, 1) = "1" Then Return True Else Return False
        End Select
    End Function
#End Region

End Module
