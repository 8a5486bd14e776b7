''' <summary>
''' Logging in through Login_System as a user does, on the seeded database.
''' </summary>
Public Class LoginTests

    <Fact>
    Public Sub AdminLogsInAndGetsTheSettingsOfTheCompanyUserAndBranch()
        Dim Messages As List(Of String) = Login("admin", "admin")

        Assert.Empty(Messages)
        Assert.Equal("001", KodePerusahaan)
        Assert.Equal("ADMIN", UserID)
        Assert.Equal("1", UserLevel)
        Assert.Equal("PST", xKodeSO)
        Assert.Equal("PDF", xPThermal)
        Assert.Equal("110400", KPersediaan)
        Assert.Equal("410100", KPenjualan)
        Assert.Equal("510100", KHPP)
        Assert.True(IxsaDex.My.MyProject.Forms.Dynamic_Menu.Visible)
    End Sub

    <Fact>
    Public Sub WrongPasswordAndEmptyUserAreRefusedWithTheProgramsWarnings()
        Assert.Equal(New String() {"User ID/password tidak ditemukan . . ! !"}, Login("admin", "salah").ToArray())
        Assert.Equal(New String() {"User ID harus diisi terlebih dahulu . . ! !"}, Login("", "admin").ToArray())
    End Sub
End Class
