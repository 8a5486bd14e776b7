''' <summary>
''' General_Class, as the document screens call it: the next number of a document code, and the
''' amount in words printed after "Terbilang".
''' </summary>
Public Class GeneralClassTests

    Public Sub New()
        UseTestServer()
        OpenConn()
    End Sub

    Private Sub AddVoucher(ByVal Code As String)
        Execute("Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,ref_no,kode_proyek) Values('" & KodePerusahaan & "','" & Code & "',getdate(),'','admin','','')")
    End Sub

    Private Function NextNumber(ByVal Prefix As String) As String
        Return General_Class.Get_Last_Number("jurnal", "kode_voucher", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_voucher,8)", Prefix)
    End Function

    <Fact>
    Public Sub DocumentNumbersStartAtOneAndFollowTheHighestCodeOfTheirPrefix()
        Dim Prefix As String = "GN" & Format(Now, "HHmmss")
        Assert.Equal("001", NextNumber(Prefix))

        AddVoucher(Prefix & "009")
        AddVoucher(Prefix & "010")
        AddVoucher("GX" & Mid(Prefix, 3) & "500")
        Assert.Equal("011", NextNumber(Prefix))
    End Sub

    <Fact>
    Public Sub NumberInsideATransactionCountsItsOwnRowsOnlyThroughGetLastNumber2()
        Dim Prefix As String = "GT" & Format(Now, "HHmmss")
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ExecuteTrans("Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,ref_no,kode_proyek) Values('" & KodePerusahaan & "','" & Prefix & "001',getdate(),'','admin','','')")

        Assert.Equal("002", General_Class.Get_Last_Number2("jurnal", "kode_voucher", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_voucher,8)", Prefix))
        Assert.Equal("001", NextNumber(Prefix))
        CloseTrans()
    End Sub

    <Fact>
    Public Sub AmountsInIndonesianWords()
        Assert.Equal("""NOL RUPIAH""", SayRupiah(0, True))
        Assert.Equal("SERIBU LIMA RATUS ", SayRupiah(1500, False))
        Assert.Equal("""SERATUS SEMBILAN BELAS RIBU RUPIAH""", SayRupiah("119000", True))
        Assert.Equal("""DUA BELAS JUTA TIGA RATUS SEBELAS RIBU DUA PULUH RUPIAH""", SayRupiah(12311020))
    End Sub
End Class
