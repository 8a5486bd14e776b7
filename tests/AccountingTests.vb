Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The accounting screens (menu Akuntansi), opened from the menu and driven as a user does on the
''' SQL Server stand-in: chart of accounts, budgets, opening balances, cash/bank account lists,
''' posting accounts, manual journals, the journal list and the period closings.
''' </summary>
Public Class AccountingTests

    <Fact>
    Public Sub ChartOfAccountsAddsChangesSearchesAndDeletesAnAccount()
        Dim Code As String = NewAccountCode()
        Dim Screen As Master_Accounts = FromMenu(Of Master_Accounts)("Akuntansi", "Master Account")

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Screen.TxtKet.Text = "kas kecil " & Code
        Screen.CmbPosisi.SelectedIndex = 0
        Assert.Empty(Dialogs(Sub() Screen.BtnSimpan.PerformClick()))
        Assert.Equal("KAS KECIL " & Code & "|D", AccountRow(Code))
        Assert.Contains(Code, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal("KAS KECIL " & Code, Screen.TxtKet.Text)
        Screen.TxtKet.Text = "titipan " & Code
        Screen.CmbPosisi.SelectedIndex = 1
        Screen.BtnSimpan.PerformClick()
        Assert.Equal("TITIPAN " & Code & "|K", AccountRow(Code))

        Screen.CmbKolom.Text = "Keterangan"
        Screen.TxtValue.Text = "titipan " & Code
        Screen.BtnCari.PerformClick()
        Assert.Equal(New String() {Code & "|TITIPAN " & Code & "|K"}, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray())

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Anda yakin data ini akan dihapus . . ? ?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Null(AccountRow(Code))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub ChartOfAccountsRefusesAnAccountWithoutDescriptionAndTheDeleteOfAnAccountInJournalRows()
        Dim Code As String = NewAccountCode()
        Dim Screen As Master_Accounts = FromMenu(Of Master_Accounts)("Akuntansi", "Master Account")

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Screen.CmbPosisi.SelectedIndex = 0
        Assert.Equal(New String() {"Keterangan account harus diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Null(AccountRow(Code))

        AddAccount(Code, "DIPAKAI " & Code, "D")
        Exec("INSERT INTO Detail_Jurnal (Kode_Perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, @p1, 'PAKAI', 1000, 0, 1)", "JE01X" & Code, Code)
        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Anda yakin data ini akan dihapus . . ? ?", "Penghapusan tidak dapat dilakukan, karena masih dipakai di data detail jurnal"},
                     Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal("DIPAKAI " & Code & "|D", AccountRow(Code))
        Assert.Equal("", Screen.TxtKode.Text)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub BudgetScreenOffersTheCompanysAccountsAndRefreshReadsNewOnes()
        Dim Screen As Master_Accounts_Budget = FromMenu(Of Master_Accounts_Budget)("Akuntansi", "Budget Account")
        Assert.Equal(12, Screen.CmbBulan.Items.Count)
        Assert.Equal(Now.Year.ToString(), Screen.TxtTahun.Text)
        Assert.Contains("110100 | KAS", Screen.CmbAccount.Items.Cast(Of String)())

        Dim Code As String = NewAccountCode()
        AddAccount(Code, "BIAYA IKLAN " & Code, "D")
        Screen.BtnRefresh.PerformClick()
        Assert.Contains(Code & " | BIAYA IKLAN " & Code, Screen.CmbAccount.Items.Cast(Of String)())
        Screen.Close()
    End Sub

    <Fact>
    Public Sub OpeningBalanceIsSavedSearchedChangedAndDeletedPerAccountAndPeriod()
        Dim Code As String = NewAccountCode()
        AddAccount(Code, "BANK BARU " & Code, "D")
        Dim Screen As Manajemen_Saldo_Account = FromMenu(Of Manajemen_Saldo_Account)("Akuntansi", "Saldo Awal Account")

        Screen.CmbKA.SelectedIndex = IndexOf(Screen.CmbKA, Code)
        Screen.TxtTahun.Text = "202401"
        Raise(Screen.TxtTahun, "OnLeave", EventArgs.Empty)
        Assert.Equal("Jumlah saldo harus diisi . . ! !", Dialogs(Sub() Screen.BtnSimpan.PerformClick()).Single())
        Screen.TxtSaldo.Text = "1250000.75"
        Assert.Empty(Dialogs(Sub() Screen.BtnSimpan.PerformClick()))
        Assert.Equal(1250000.75D, CDec(Scalar("select saldo from saldo where kode_perusahaan = '001' and kode_account = '" & Code & "' and tahun = '202401'")))

        Screen.CmbKolom.Text = "Kode_Account"
        Screen.TxtValue.Text = Code
        Screen.BtnCari.PerformClick()
        Assert.Equal(Code & "|BANK BARU " & Code & "|202401", String.Join("|", Screen.Lv1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(3).Select(Function(s) s.Text)))

        Screen.Lv1.Items(0).Focused = True
        Raise(Screen.Lv1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal(1250000.75, Val(Screen.TxtSaldo.Text))
        Screen.TxtSaldo.Text = "-300000"
        Screen.BtnSimpan.PerformClick()
        Assert.Equal(-300000D, CDec(Scalar("select saldo from saldo where kode_perusahaan = '001' and kode_account = '" & Code & "' and tahun = '202401'")))

        Screen.CmbKA.SelectedIndex = IndexOf(Screen.CmbKA, Code)
        Screen.TxtTahun.Text = "202401"
        Raise(Screen.TxtTahun, "OnLeave", EventArgs.Empty)
        Assert.True(Screen.BtnHapus.Enabled)
        Dialogs(Sub() Screen.BtnHapus.PerformClick())
        Assert.Equal(0, CInt(Scalar("select count(*) from saldo where kode_perusahaan = '001' and kode_account = '" & Code & "'")))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub CashAndBankListsTakeAnAccountWithTheNextInitialAndGiveItBack()
        Dim Cash As String = NewAccountCode()
        AddAccount(Cash, "KAS TOKO " & Cash, "D")
        Dim Bank As String = NewAccountCode()
        AddAccount(Bank, "BANK TOKO " & Bank, "D")
        Dim Screen As Setting_Account = FromMenu(Of Setting_Account)("Akuntansi", "Setting Account Kas dan Bank")

        Assert.Equal("Kode account kas masuk harus diisi terlebih dahulu . . ! !", Dialogs(Sub() Screen.Button5.PerformClick()).Single())
        Dim CashInitial As String = Screen.TextBox2.Text
        Assert.Matches("^KM\d\d$", CashInitial)
        Screen.ComboBox1.SelectedIndex = IndexOf(Screen.ComboBox1, Cash)
        Assert.Empty(Dialogs(Sub() Screen.Button5.PerformClick()))
        Assert.Equal(CashInitial, Scalar("select inisial from Kas_Masuk where kode_perusahaan = '001' and kode_account = '" & Cash & "'"))
        Dim Shown As ListViewItem = Screen.ListView1.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = CashInitial)
        Assert.Equal(Cash.Substring(0, 3) & "." & Cash.Substring(3) & " | KAS TOKO " & Cash, Shown.Text)
        Assert.Equal(-1, IndexOf(Screen.ComboBox1, Cash))
        Assert.Equal("KM" & (CInt(CashInitial.Substring(2)) + 1).ToString("00"), Screen.TextBox2.Text)

        Screen.TabControl1.SelectedIndex = 3
        Dim BankInitial As String = Screen.TextBox5.Text
        Screen.ComboBox4.SelectedIndex = IndexOf(Screen.ComboBox4, Bank)
        Assert.Empty(Dialogs(Sub() Screen.Button8.PerformClick()))
        Assert.Equal(BankInitial, Scalar("select inisial from Bank_Keluar where kode_perusahaan = '001' and kode_account = '" & Bank & "'"))
        Assert.Matches("^BK\d\d$", BankInitial)

        Screen.TabControl1.SelectedIndex = 4
        Screen.ComboBox5.SelectedIndex = IndexOf(Screen.ComboBox5, Cash)
        Screen.Button1.PerformClick()
        Assert.Equal(1, CInt(Scalar("select count(*) from KA_Piutang where kode_perusahaan = '001' and kode_account = '" & Cash & "'")))

        Screen.TabControl1.SelectedIndex = 0
        Shown.Focused = True
        Assert.Equal(New String() {"Anda yakin akan menghapus kode account " & Shown.Text & " | " & CashInitial & " . . ? ?"}, Dialogs(Sub() Raise(Screen.ListView1, "OnDoubleClick", EventArgs.Empty)).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from Kas_Masuk where kode_perusahaan = '001' and kode_account = '" & Cash & "'")))
        Assert.NotEqual(-1, IndexOf(Screen.ComboBox1, Cash))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub PostingAccountMappingIsSavedAndReachesTheGlobals()
        Dim Code As String = NewAccountCode()
        AddAccount(Code, "PERSEDIAAN CABANG " & Code, "D")
        Dim Screen As Interfacing_Stock_Accounting = FromMenu(Of Interfacing_Stock_Accounting)("Akuntansi", "Interfacing Account")
        Assert.Equal("110400 | PERSEDIAAN BARANG", Screen.CmbPersediaan.Text)
        Assert.Equal("410100 | PENJUALAN", Screen.CmbPenjualan.Text)
        Try
            Screen.CmbPersediaan.SelectedIndex = IndexOf(Screen.CmbPersediaan, Code)
            Assert.Equal(New String() {"Data interfacing sudah diupdate . . ! !"}, Dialogs(Sub() Screen.BtnUpdate.PerformClick()).ToArray())
            Assert.Equal(Code & "|410100|510100", String.Join("|", Rows("select persediaan, penjualan, hpp from interfacing where kode_perusahaan = '001'").Rows(0).ItemArray))
            Assert.Equal(Code, KPersediaan)
            Assert.Equal("410100", KPenjualan)
        Finally
            Exec("UPDATE interfacing SET persediaan = '110400' WHERE kode_perusahaan = '001'")
            KPersediaan = "110400"
            Screen.Close()
        End Try
    End Sub

    ' ---- helpers: raising a control's events, prerequisite rows ----

    ''' <summary>Raises a control's event as the user's key, focus or mouse would (OnKeyPress, OnLeave, OnDoubleClick...).</summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
    End Sub

    Private Shared Sub PressEnter(ByVal Target As Control)
        Raise(Target, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Shared Sub Exec(ByVal Statement As String, ByVal ParamArray Values As Object())
        ExecuteSql(Statement, Values.Select(Function(Value, i) New SqlParameter("@p" & i, Value)).ToArray())
    End Sub

    ''' <summary>A six-digit account code no account of company 001 has yet, not ending in 000.</summary>
    Private Shared Function NewAccountCode() As String
        UseTestServer()
        Static Counter As Integer = CInt(DateTime.Now.TimeOfDay.TotalSeconds) Mod 80000 + 10000
        Do
            Counter += 1
            Dim Code As String = "9" & Counter.ToString("00000")
            If Not Code.EndsWith("000") AndAlso CInt(Scalar("select count(*) from accounts where kode_perusahaan = '001' and kode_account = '" & Code & "'")) = 0 Then Return Code
        Loop
    End Function

    ''' <summary>Index of the first "code | ..." item of Box for Code, or -1.</summary>
    Private Shared Function IndexOf(ByVal Box As ComboBox, ByVal Code As String) As Integer
        For i As Integer = 0 To Box.Items.Count - 1
            If CStr(Box.Items(i)).StartsWith(Code & " ") Then Return i
        Next
        Return -1
    End Function

    Private Shared Sub AddAccount(ByVal Code As String, ByVal Name As String, ByVal Posisi As String)
        Exec("INSERT INTO accounts (kode_perusahaan, kode_account, keterangan, posisi, saldo) VALUES ('001', @p0, @p1, @p2, 0)", Code, Name, Posisi)
    End Sub

    ''' <summary>"keterangan|posisi" of the account, or Nothing when it is not there.</summary>
    Private Shared Function AccountRow(ByVal Code As String) As String
        Dim Table As DataTable = Rows("select keterangan, posisi from accounts where kode_perusahaan = '001' and kode_account = '" & Code & "'")
        If Table.Rows.Count = 0 Then Return Nothing
        Return Table.Rows(0)(0) & "|" & Table.Rows(0)(1)
    End Function
End Class
