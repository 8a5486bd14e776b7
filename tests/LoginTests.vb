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

    ''' <summary>
    ''' The user of a second company, chosen at login, gets that company's posting accounts.
    ''' </summary>
    <Fact>
    Public Sub UserOfASecondCompanyGetsThatCompanysPostingAccounts()
        UseTestServer()
        ExecuteSql("insert into perusahaan (kode_perusahaan, nama, diskon_tingkat_jual, diskon_tingkat_beli, style_buku_besar, diskon) values ('LG2', 'TOKO KEDUA', 4, 4, 'P', 0)")
        ExecuteSql("insert into interfacing (kode_perusahaan, persediaan, penjualan, hpp) values ('LG2', '119900', '419900', '519900')")
        ExecuteSql("insert into users (kode_perusahaan, userid, username, pass, userlevel, kode_account, computer_id, hak_otorisasi, pass_mobile) values ('LG2', 'ADMIN', 'ADMIN', hashbytes('MD5', 'admin'), '1', '', '', 'Y', '')")
        Try
            Dim Form As New Login_System
            Dim Messages As List(Of String) = Dialogs(Sub()
                                                          Form.Show()
                                                          Form.CmbPerusahaan.SelectedIndex = Form.CmbPerusahaan.Items.IndexOf("LG2 - TOKO KEDUA")
                                                          Form.TxtUserID.Text = "admin"
                                                          Form.TxtPass.Text = "admin"
                                                          Form.BtnLogin.PerformClick()
                                                      End Sub)
            Assert.DoesNotContain("User ID/password tidak ditemukan . . ! !", Messages)
            Assert.Equal("LG2", KodePerusahaan)
            Assert.Equal("119900 419900 519900", KPersediaan & " " & KPenjualan & " " & KHPP)
        Finally
            ExecuteSql("delete from users where kode_perusahaan = 'LG2'")
            ExecuteSql("delete from interfacing where kode_perusahaan = 'LG2'")
            ExecuteSql("delete from perusahaan where kode_perusahaan = 'LG2'")
            Login("admin", "admin")
        End Try
    End Sub
End Class
