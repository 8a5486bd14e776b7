''' <summary>
''' The item master shows a cost price as a code of letters (Dekripsi) with the configured key, and
''' reads it back to digits (Enkripsi).
''' </summary>
Public Class PriceCodeTests

    <Fact>
    Public Sub CostPriceBecomesLettersOfTheKeyAndBack()
        Dim Code As String = Dekripsi(EncryptKey, "1500")
        Assert.Equal(4, Code.Length)
        Assert.Equal(Mid(EncryptKey, 1, 1) & Mid(EncryptKey, 5, 1) & Mid(EncryptKey, 10, 1) & Mid(EncryptKey, 10, 1), Code)
        Assert.Equal("1500", Enkripsi(EncryptKey, Code))
    End Sub

    <Fact>
    Public Sub PriceCodeNeedsATenLetterKey()
        Assert.Equal("", Dekripsi("ABC", "1500"))
        Assert.Equal("", Enkripsi("ABC", "KOTT"))
    End Sub

    <Fact>
    Public Sub WarrantyLastsItsMonthsOrYearsThroughTheLastDay()
        Dim Sold As New Date(2026, 1, 31)
        Assert.True(Garansi_Valid(Sold, New Date(2026, 7, 31), 180))
        Assert.False(Garansi_Valid(Sold, New Date(2026, 8, 1), 180))
        Assert.True(Garansi_Valid(Sold, New Date(2028, 1, 31), 730))
        Assert.False(Garansi_Valid(Sold, Sold, 30))
    End Sub
End Class
