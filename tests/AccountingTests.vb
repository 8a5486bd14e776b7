''' <summary>
''' The accounting screens (menu Akuntansi), opened from the menu and driven as a user does on the
''' SQL Server stand-in: chart of accounts, budgets, opening balances, cash/bank account lists,
''' posting accounts, manual journals, the journal list and the period closings.
''' </summary>
Public Class AccountingTests

    <Fact>
    Public Sub ChartOfAccountsAddsChangesSearchesAndDeletesAnAccount()
        ' NewAccountCode returns a code that company 001 does not yet have, so saving it must go
        ' through the insert path and not the update path.
        Dim Code As String = NewAccountCode()
        Dim Screen As Master_Accounts = FromMenu(Of Master_Accounts)("Akuntansi", "Master Account")

        Screen.TxtKode.Text = Code
        ' Leaving the code box is what makes the screen look up the typed code. Here the lookup
        ' finds nothing, so the form stays in new-record mode.
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Screen.TxtKet.Text = "kas kecil " & Code
        ' CmbPosisi index 0 is stored as posisi "D" and index 1 as "K", as the AccountRow checks
        ' below show.
        Screen.CmbPosisi.SelectedIndex = 0
        ' An empty dialog list means the save went through without a warning or confirmation. The
        ' stored description comes back upper-cased, which is why the check below expects "KAS
        ' KECIL".
        Assert.Empty(Dialogs(Sub() Screen.BtnSimpan.PerformClick()))
        Assert.Equal("KAS KECIL " & Code & "|D", AccountRow(Code))
        Assert.Contains(Code, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

        Screen.TxtKode.Text = Code
        ' Leaving the box again with a code that now exists loads the record: the save button
        ' changes its caption to "&Update" and the description box is filled from the database.
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal("KAS KECIL " & Code, Screen.TxtKet.Text)
        Screen.TxtKet.Text = "titipan " & Code
        Screen.CmbPosisi.SelectedIndex = 1
        ' No Dialogs wrapper is used here because an update is not expected to show any message.
        ' The check below expects the new upper-cased text and the change of position from D to K.
        Screen.BtnSimpan.PerformClick()
        Assert.Equal("TITIPAN " & Code & "|K", AccountRow(Code))

        ' The search runs on the Keterangan column with a lower-case value. The single list row
        ' expected below shows that the match ignores case and that each row reads
        ' "code|description|posisi".
        Screen.CmbKolom.Text = "Keterangan"
        Screen.TxtValue.Text = "titipan " & Code
        Screen.BtnCari.PerformClick()
        Assert.Equal(New String() {Code & "|TITIPAN " & Code & "|K"}, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray())

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        ' The delete asks for confirmation exactly once. Dialogs answers that question in a way
        ' that lets the delete go ahead, since the row is gone afterwards.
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
        ' With a position chosen but no description, the save is refused with a single message and
        ' no account row is written.
        Assert.Equal(New String() {"Keterangan account harus diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Null(AccountRow(Code))

        AddAccount(Code, "DIPAKAI " & Code, "D")
        ' A Detail_Jurnal row that points at the account makes the account count as "in use". The
        ' voucher code "JE01X" plus the account code only has to be unique, so no real journal
        ' header is needed.
        Exec("INSERT INTO Detail_Jurnal (Kode_Perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, @p1, 'PAKAI', 1000, 0, 1)", "JE01X" & Code, Code)
        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        ' The confirmation is shown first and only then the in-use refusal, so the check comes
        ' after the user agrees to delete.
        Assert.Equal(New String() {"Anda yakin data ini akan dihapus . . ? ?", "Penghapusan tidak dapat dilakukan, karena masih dipakai di data detail jurnal"},
                     Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal("DIPAKAI " & Code & "|D", AccountRow(Code))
        ' Even when the delete is refused, the screen clears the code box, while the account row
        ' itself stays unchanged.
        Assert.Equal("", Screen.TxtKode.Text)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub BudgetScreenOffersTheCompanysAccountsAndRefreshReadsNewOnes()
        Dim Screen As Master_Accounts_Budget = FromMenu(Of Master_Accounts_Budget)("Akuntansi", "Budget Account")
        ' CmbBulan holds twelve months and TxtTahun starts at the current year. Index 2 therefore
        ' stands for March, which appears as "03" in the budget test.
        Assert.Equal(12, Screen.CmbBulan.Items.Count)
        Assert.Equal(Now.Year.ToString(), Screen.TxtTahun.Text)
        ' Items in the account combo read "code | name". The IndexOf helper relies on that shape
        ' when it matches an item by its leading code.
        Assert.Contains("110100 | KAS", Screen.CmbAccount.Items.Cast(Of String)())

        Dim Code As String = NewAccountCode()
        AddAccount(Code, "BIAYA IKLAN " & Code, "D")
        ' An account inserted after the screen opened only shows up once Refresh is pressed, which
        ' is what this check proves.
        Screen.BtnRefresh.PerformClick()
        Assert.Contains(Code & " | BIAYA IKLAN " & Code, Screen.CmbAccount.Items.Cast(Of String)())
        Screen.Close()
    End Sub

    <Fact>
    Public Sub BudgetIsSavedAndListedPerAccountMonthAndYearAndASecondSaveReplacesIt()
        Dim A As String = NewAccountCode()
        AddAccount(A, "BIAYA SEWA " & A, "D")
        Dim B As String = NewAccountCode()
        AddAccount(B, "BIAYA GAJI " & B, "D")
        Dim Screen As Master_Accounts_Budget = FromMenu(Of Master_Accounts_Budget)("Akuntansi", "Budget Account")
        ' Save selects the account, March and an amount, then presses save inside Dialogs. It
        ' returns the messages shown, so an empty result means the budget was stored without
        ' comment.
        Dim Save = Function(Code As String, Budget As String) Dialogs(Sub()
                                                                          Screen.CmbAccount.SelectedIndex = IndexOf(Screen.CmbAccount, Code)
                                                                          Screen.CmbBulan.SelectedIndex = 2
                                                                          Screen.TxtBudget.Text = Budget
                                                                          Screen.BtnSimpan.PerformClick()
                                                                      End Sub)
        Assert.Empty(Save(A, "500000"))
        Assert.Empty(Save(B, "750000"))
        ' A second save for account A in the same month and year replaces the first amount. The
        ' list below expects A to appear once, with 600.000 and not 500.000.
        Assert.Empty(Save(A, "600000"))
        ' An empty amount is refused with exactly one message, and B keeps its earlier 750000.
        Assert.Equal("Jumlah budget harus diisi . . ! !", Save(B, "").Single())
        ' List rows read "code | name|month|year|amount". The amount uses a dot as the thousands
        ' separator. Rows are filtered to those starting with A or B because the list also shows
        ' budgets of other accounts.
        Assert.Equal(New String() {A & " | BIAYA SEWA " & A & "|03|" & Now.Year & "|600.000", B & " | BIAYA GAJI " & B & "|03|" & Now.Year & "|750.000"},
                     Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).Where(Function(r) r.StartsWith(A) OrElse r.StartsWith(B)).ToArray())
        Screen.Close()
    End Sub

    <Fact>
    Public Sub OpeningBalanceIsSavedSearchedChangedAndDeletedPerAccountAndPeriod()
        Dim Code As String = NewAccountCode()
        AddAccount(Code, "BANK BARU " & Code, "D")
        Dim Screen As Manajemen_Saldo_Account = FromMenu(Of Manajemen_Saldo_Account)("Akuntansi", "Saldo Awal Account")

        Screen.CmbKA.SelectedIndex = IndexOf(Screen.CmbKA, Code)
        ' TxtTahun takes a yyyyMM period ("202401"), not a bare year. The balance is stored per
        ' account and per period, in the saldo table's tahun column.
        Screen.TxtTahun.Text = "202401"
        ' Leaving the period box lets the screen check whether a balance already exists for this
        ' account and period. For a fresh account there is none, so saving inserts.
        Raise(Screen.TxtTahun, "OnLeave", EventArgs.Empty)
        Assert.Equal("Jumlah saldo harus diisi . . ! !", Dialogs(Sub() Screen.BtnSimpan.PerformClick()).Single())
        ' The fractional part .75 must survive the round trip. The Scalar check compares it as a
        ' Decimal so that no floating-point error can hide a rounding.
        Screen.TxtSaldo.Text = "1250000.75"
        Assert.Empty(Dialogs(Sub() Screen.BtnSimpan.PerformClick()))
        Assert.Equal(1250000.75D, CDec(Scalar("select saldo from saldo where kode_perusahaan = '001' and kode_account = '" & Code & "' and tahun = '202401'")))

        Screen.CmbKolom.Text = "Kode_Account"
        Screen.TxtValue.Text = Code
        Screen.BtnCari.PerformClick()
        ' Only the first three columns of the first list row are compared: code, description and
        ' period. Any later columns are not checked.
        Assert.Equal(Code & "|BANK BARU " & Code & "|202401", String.Join("|", Screen.Lv1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(3).Select(Function(s) s.Text)))

        ' The double-click handler works on the focused item, so focusing item 0 picks the row to
        ' edit. The button then reads "&Update" and TxtSaldo holds the stored amount.
        Screen.Lv1.Items(0).Focused = True
        Raise(Screen.Lv1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal(1250000.75, Val(Screen.TxtSaldo.Text))
        ' A negative opening balance is accepted and stored as given, here -300000.
        Screen.TxtSaldo.Text = "-300000"
        Screen.BtnSimpan.PerformClick()
        Assert.Equal(-300000D, CDec(Scalar("select saldo from saldo where kode_perusahaan = '001' and kode_account = '" & Code & "' and tahun = '202401'")))

        Screen.CmbKA.SelectedIndex = IndexOf(Screen.CmbKA, Code)
        Screen.TxtTahun.Text = "202401"
        ' Choosing the same account and period again and leaving the box loads the record and
        ' enables the delete button.
        Raise(Screen.TxtTahun, "OnLeave", EventArgs.Empty)
        Assert.True(Screen.BtnHapus.Enabled)
        ' The confirmation answer is left to Dialogs. Afterwards the account has no saldo rows in
        ' any period.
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

        ' Button5 pressed with no cash-in account chosen gives a single refusal. TextBox2 already
        ' shows the next free initial, in the form KM plus two digits.
        Assert.Equal("Kode account kas masuk harus diisi terlebih dahulu . . ! !", Dialogs(Sub() Screen.Button5.PerformClick()).Single())
        Dim CashInitial As String = Screen.TextBox2.Text
        Assert.Matches("^KM\d\d$", CashInitial)
        Screen.ComboBox1.SelectedIndex = IndexOf(Screen.ComboBox1, Cash)
        ' Saving stores the shown initial in Kas_Masuk for this account. The list then shows the
        ' code with a dot after the third digit, for example 910001 appears as "910.001 | KAS TOKO
        ' 910001".
        Assert.Empty(Dialogs(Sub() Screen.Button5.PerformClick()))
        Assert.Equal(CashInitial, Scalar("select inisial from Kas_Masuk where kode_perusahaan = '001' and kode_account = '" & Cash & "'"))
        Dim Shown As ListViewItem = Screen.ListView1.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = CashInitial)
        Assert.Equal(Cash.Substring(0, 3) & "." & Cash.Substring(3) & " | KAS TOKO " & Cash, Shown.Text)
        ' An account already assigned is taken out of the combo. The initial box moves on by one,
        ' for example from KM04 to KM05.
        Assert.Equal(-1, IndexOf(Screen.ComboBox1, Cash))
        Assert.Equal("KM" & (CInt(CashInitial.Substring(2)) + 1).ToString("00"), Screen.TextBox2.Text)

        ' Tab index 3 holds the bank-out list (Bank_Keluar, initials "BKnn"), and tab index 4
        ' below holds the account list stored in KA_Piutang.
        Screen.TabControl1.SelectedIndex = 3
        Dim BankInitial As String = Screen.TextBox5.Text
        Screen.ComboBox4.SelectedIndex = IndexOf(Screen.ComboBox4, Bank)
        Assert.Empty(Dialogs(Sub() Screen.Button8.PerformClick()))
        Assert.Equal(BankInitial, Scalar("select inisial from Bank_Keluar where kode_perusahaan = '001' and kode_account = '" & Bank & "'"))
        Assert.Matches("^BK\d\d$", BankInitial)

        Screen.TabControl1.SelectedIndex = 4
        Screen.ComboBox5.SelectedIndex = IndexOf(Screen.ComboBox5, Cash)
        ' The first Button1 press adds the account. The second press with the same account is
        ' refused, so KA_Piutang keeps exactly one row for it.
        Screen.Button1.PerformClick()
        Screen.ComboBox5.SelectedIndex = IndexOf(Screen.ComboBox5, Cash)
        Assert.Equal(New String() {"Kode account sudah anda masukkan . . "}, Dialogs(Sub() Screen.Button1.PerformClick()).ToArray())
        Assert.Equal(1, CInt(Scalar("select count(*) from KA_Piutang where kode_perusahaan = '001' and kode_account = '" & Cash & "'")))

        Screen.TabControl1.SelectedIndex = 0
        Shown.Focused = True
        ' On tab 0, double-clicking the focused row asks a confirmation that quotes the row's text
        ' and initial. Once it is accepted, the Kas_Masuk row is removed and the account returns
        ' to ComboBox1.
        Assert.Equal(New String() {"Anda yakin akan menghapus kode account " & Shown.Text & " | " & CashInitial & " . . ? ?"}, Dialogs(Sub() Raise(Screen.ListView1, "OnDoubleClick", EventArgs.Empty)).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from Kas_Masuk where kode_perusahaan = '001' and kode_account = '" & Cash & "'")))
        Assert.NotEqual(-1, IndexOf(Screen.ComboBox1, Cash))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub CashListKeepsAnAccountWhoseInitialJournalsUse()
        ' NewCashBook gives a Kas_Keluar account of its own. The voucher is its initial plus
        ' "200101" plus "0001", the same initial + yyyyMM + four-digit number pattern the journal
        ' screen builds.
        Dim Cash As CashBook = NewCashBook("Kas_Keluar", "KK")
        PostJournal(Cash.Initial & "2001010001", #1/5/2001#, "610100", 5000, Cash.Account)
        Dim Screen As Setting_Account = FromMenu(Of Setting_Account)("Akuntansi", "Setting Account Kas dan Bank")
        Screen.TabControl1.SelectedIndex = 1
        Dim Shown As ListViewItem = Screen.ListView2.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = Cash.Initial)
        Shown.Focused = True
        ' Only the last dialog is checked because a confirmation comes first. The refusal shows
        ' that an initial used by a journal voucher cannot be removed from the list.
        Assert.Equal("Penghapusan tidak dapat dilakukan karena kode account masih digunakan di jurnal", Dialogs(Sub() Raise(Screen.ListView2, "OnDoubleClick", EventArgs.Empty)).Last())
        Assert.Equal(Cash.Initial, Scalar("select inisial from Kas_Keluar where kode_perusahaan = '001' and kode_account = '" & Cash.Account & "'"))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub PostingAccountMappingIsSavedAndReachesTheGlobals()
        Dim Code As String = NewAccountCode()
        AddAccount(Code, "PERSEDIAAN CABANG " & Code, "D")
        Dim Screen As Interfacing_Stock_Accounting = FromMenu(Of Interfacing_Stock_Accounting)("Akuntansi", "Interfacing Account")
        ' The screen opens with the company's current mapping: inventory 110400 and sales 410100,
        ' plus 510100 for hpp as the table check shows.
        Assert.Equal("110400 | PERSEDIAAN BARANG", Screen.CmbPersediaan.Text)
        Assert.Equal("410100 | PENJUALAN", Screen.CmbPenjualan.Text)
        Try
            Screen.CmbPersediaan.SelectedIndex = IndexOf(Screen.CmbPersediaan, Code)
            Assert.Equal(New String() {"Data interfacing sudah diupdate . . ! !"}, Dialogs(Sub() Screen.BtnUpdate.PerformClick()).ToArray())
            Assert.Equal(Code & "|410100|510100", String.Join("|", Rows("select persediaan, penjualan, hpp from interfacing where kode_perusahaan = '001'").Rows(0).ItemArray))
            ' After the update, the globals KPersediaan and KPenjualan hold the new mapping. Other
            ' screens therefore see the change without reading the interfacing table again.
            Assert.Equal(Code, KPersediaan)
            Assert.Equal("410100", KPenjualan)
        Finally
            ' The finally block puts back both the table row and the global, so that later tests
            ' still find 110400 as the inventory account even if an assert above fails.
            Exec("UPDATE interfacing SET persediaan = '110400' WHERE kode_perusahaan = '001'")
            KPersediaan = "110400"
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CashInJournalPostsItsLinesAgainstTheCashAccountUnderTheNextNumber()
        Dim Cash As CashBook = NewCashBook("Kas_Masuk", "KM")
        Dim Screen As Jurnal_New = FromMenu(Of Jurnal_New)("Akuntansi", "Jurnal")
        ' CmbJT index 0 is the cash-in journal. The voucher number is the cash book's initial plus
        ' the journal month plus "0001", because a new cash book has no vouchers yet.
        Screen.CmbJT.SelectedIndex = 0
        Screen.CmbKodeAcc.SelectedIndex = IndexOf(Screen.CmbKodeAcc, Cash.Account)
        Dim Voucher As String = Cash.Initial & Format(Screen.Tgl.Value, "yyyyMM") & "0001"
        Assert.Equal(Voucher, Screen.TxtKodeVoucher.Text)
        Screen.TxtKet.Text = "setoran modal"
        ' The first line is typed with More = True, so the "Isi account lain" question is answered
        ' Yes and the screen waits for another line. The second line answers No.
        Assert.Equal(New String() {"Isi account lain . . ? ?"}, AddLine(Screen, "310100", "modal awal", 1, "1000000").ToArray())
        AddLine(Screen, "430100", "bunga", 1, "250000.50", False)
        ' TxtKredit sums the credit lines: 1000000 + 250000.50 = 1.250.000,50, with a dot for
        ' thousands and a comma for decimals.
        Assert.Equal("1.250.000,50", Screen.TxtKredit.Text)

        Assert.Equal(New String() {"Simpan data voucher . . ? ?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal("SETORAN MODAL|ADMIN|PUSAT", String.Join("|", Rows("select keterangan, userid, kode_proyek from jurnal where kode_perusahaan = '001' and kode_voucher = '" & Voucher & "'").Rows(0).ItemArray))
        ' The cash account is written first, on the debit side, for the whole credit total of
        ' 1250000.5. The description is taken from the voucher header. Decimals come back from the
        ' database as "0,0000" in the culture these expected strings assume.
        Assert.Equal(New String() {Cash.Account & "|SETORAN MODAL|1250000,5000|0,0000", "310100|MODAL AWAL|0,0000|1000000,0000", "430100|BUNGA|0,0000|250000,5000"}, JournalLines(Voucher))
        ' After a successful save the line list is empty, ready for the next voucher.
        Assert.Equal(0, Screen.LJurnal.Items.Count)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub CashOutJournalPostsItsDebitLinesAndTheCashCredit()
        Dim Cash As CashBook = NewCashBook("Kas_Keluar", "KK")
        Dim Screen As Jurnal_New = FromMenu(Of Jurnal_New)("Akuntansi", "Jurnal")
        ' CmbJT index 1 is the cash-out journal. Its position combo starts on index 0 (Debit), the
        ' side that cash-out lines belong on.
        Screen.CmbJT.SelectedIndex = 1
        Screen.CmbKodeAcc.SelectedIndex = IndexOf(Screen.CmbKodeAcc, Cash.Account)
        Assert.Equal(0, Screen.CmbPosisi.SelectedIndex)
        Dim Voucher As String = Screen.TxtKodeVoucher.Text
        Screen.TxtKet.Text = "biaya bulanan"
        AddLine(Screen, "610100", "charge edc", 0, "75000")
        ' Typing a partial code opens the LAccount lookup list. Enter on the focused first item
        ' fills in 510100 with its name and hides the list again.
        Screen.TxtKodeAcc.Text = "5101"
        Assert.True(Screen.LAccount.Visible)
        Screen.LAccount.Items(0).Focused = True
        Raise(Screen.LAccount, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("510100|HARGA POKOK PENJUALAN", Screen.TxtKodeAcc.Text & "|" & Screen.TxtNamaAcc.Text)
        Assert.False(Screen.LAccount.Visible)
        Screen.TxtKet1.Text = "ongkos"
        Screen.TxtJlh.Text = "25000"
        ' Enter in the amount box adds the line, and the No answer ends the entry. Debits total
        ' 75000 + 25000 = 100000, which the save puts on the cash account as one credit line after
        ' the typed lines.
        Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {DialogResult.No})

        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Assert.Equal(New String() {"610100|CHARGE EDC|75000,0000|0,0000", "510100|ONGKOS|25000,0000|0,0000", Cash.Account & "|BIAYA BULANAN|0,0000|100000,0000"}, JournalLines(Voucher))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub GeneralJournalIsPostedOnceDebitsEqualCredits()
        Dim Screen As Jurnal_New = FromMenu(Of Jurnal_New)("Akuntansi", "Jurnal")
        ' CmbJT index 4 is the general journal. It has no cash account, so the combo is disabled
        ' and the voucher uses the fixed prefix JE01.
        Screen.CmbJT.SelectedIndex = 4
        Assert.False(Screen.CmbKodeAcc.Enabled)
        Dim Voucher As String = Screen.TxtKodeVoucher.Text
        Assert.Matches("^JE01" & Format(Screen.Tgl.Value, "yyyyMM") & "\d{4}$", Voucher)
        Assert.Equal("PUSAT", Screen.CmbProyek.Text)
        Screen.TxtKet.Text = "koreksi"
        AddLine(Screen, "110400", "selisih persediaan", 0, "40000")
        ' Debit 40000 against credit 40000 balances, so the only dialog on save is the
        ' confirmation. No cash line is added, as JournalLines shows.
        AddLine(Screen, "510100", "selisih hpp", 1, "40000", False)

        Assert.Equal(New String() {"Simpan data voucher . . ? ?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(New String() {"110400|SELISIH PERSEDIAAN|40000,0000|0,0000", "510100|SELISIH HPP|0,0000|40000,0000"}, JournalLines(Voucher))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub JournalIsOpenedChangedPrintedAndDeleted()
        Dim Cash As CashBook = NewCashBook("Kas_Keluar", "KK")
        Dim Screen As Jurnal_New = FromMenu(Of Jurnal_New)("Akuntansi", "Jurnal")
        Screen.CmbJT.SelectedIndex = 1
        Screen.CmbKodeAcc.SelectedIndex = IndexOf(Screen.CmbKodeAcc, Cash.Account)
        Dim Voucher As String = Screen.TxtKodeVoucher.Text
        Screen.TxtKet.Text = "bayar listrik"
        AddLine(Screen, "610100", "listrik", 0, "150000", False)
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        ' Opening a saved voucher loads its header and lines, and the save button becomes
        ' "&Update". Line rows show the side as "Debit" and the amount as "150.000,00".
        OpenVoucher(Screen, Voucher)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal("BAYAR LISTRIK", Screen.TxtKet.Text)
        Assert.Equal("610100|LISTRIK|Debit|150.000,00", String.Join("|", Screen.LJurnal.Items(0).Text, Screen.LJurnal.Items(0).SubItems(2).Text, Screen.LJurnal.Items(0).SubItems(3).Text, Screen.LJurnal.Items(0).SubItems(4).Text))
        Screen.LJurnal.Items(0).Focused = True
        ' Double-clicking the focused line loads it back into the entry boxes so it can be
        ' changed. Enter then writes the new amount over that line, and saving rebalances the cash
        ' credit to 175000.
        Raise(Screen.LJurnal, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("150000", Screen.TxtJlh.Text)
        Screen.TxtJlh.Text = "175000"
        Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {DialogResult.No})
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Assert.Equal(New String() {"610100|LISTRIK|175000,0000|0,0000", Cash.Account & "|BAYAR LISTRIK|0,0000|175000,0000"}, JournalLines(Voucher))

        OpenVoucher(Screen, Voucher)
        Assert.Equal(New String() {"Cetak voucher . . ? ?"}, Dialogs(Sub() Screen.BtnCetak.PerformClick()).ToArray())
        ' Printing puts a Jurnal_Voucher_Jurnal_Keluar report into Print_Form's viewer. Its
        ' selection formula leaves out the cash account's own line, and its title spells the
        ' 175000 total in words.
        Dim Report As Jurnal_Voucher_Jurnal_Keluar = Assert.IsType(Of Jurnal_Voucher_Jurnal_Keluar)(IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource)
        Assert.Equal("{Detail_Jurnal.Kode_Perusahaan} = '001' and {Detail_Jurnal.Kode_Voucher} = '" & Voucher & "' And not({Detail_Jurnal.Kode_Account} = '" & Cash.Account & "')", Report.RecordSelectionFormula)
        Assert.Equal("""SERATUS TUJUH PULUH LIMA RIBU RUPIAH""", Report.SummaryInfo.ReportTitle)
        Assert.True(IxsaDex.My.MyProject.Forms.Print_Form.Visible)
        IxsaDex.My.MyProject.Forms.Print_Form.Close()

        ' Deleting a journal needs the "HAPUS DATA JURNAL" permission for ADMIN. Grant adds it
        ' only if it is missing.
        Grant("HAPUS DATA JURNAL")
        OpenVoucher(Screen, Voucher)
        Assert.Equal(New String() {"Hapus data jurnal ini . . ? ?", "Data jurnal sudah dihapus . . ! !"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        ' The sum of the two counts is 0 only if the header and every detail line of the voucher
        ' are gone.
        Assert.Equal(0, CInt(Scalar("select count(*) from detail_jurnal where kode_voucher = '" & Voucher & "'")) + CInt(Scalar("select count(*) from jurnal where kode_voucher = '" & Voucher & "'")))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub JournalOfAnEarlierMonthIsOpenedAndUpdatedOnItsOwnDate()
        Dim Cash As CashBook = NewCashBook("Kas_Keluar", "KK")
        Dim Voucher As String = Cash.Initial & "2001010001"
        ' The voucher is posted in January 2001, well before the current month, so the test can
        ' show that the screen takes the date from the voucher and not from today.
        PostJournal(Voucher, #1/5/2001#, "610100", 5000, Cash.Account)
        Dim Screen As Jurnal_New = FromMenu(Of Jurnal_New)("Akuntansi", "Jurnal")
        OpenVoucher(Screen, Voucher)
        Assert.Equal(#1/5/2001#, Screen.Tgl.Value.Date)
        ' Saving the opened voucher keeps its own tanggal (5 January 2001) and does not move it to
        ' the date of the edit.
        Assert.Equal(New String() {"Simpan data voucher . . ? ?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(#1/5/2001#, CDate(Scalar("select tanggal from jurnal where kode_perusahaan = '001' and kode_voucher = '" & Voucher & "'")).Date)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub JournalRefusesUnbalancedOrWrongSidedLinesNumbersOnAndDeletesOnlyWithPermission()
        Dim Screen As Jurnal_New = FromMenu(Of Jurnal_New)("Akuntansi", "Jurnal")
        Screen.CmbJT.SelectedIndex = 4
        Dim Voucher As String = Screen.TxtKodeVoucher.Text
        Screen.TxtKet.Text = "tidak seimbang"
        AddLine(Screen, "110400", "persediaan", 0, "40000")
        AddLine(Screen, "510100", "hpp", 1, "30000", False)
        ' Debit 40000 against credit 30000 does not balance. The save is refused with one message
        ' and no detail rows are written for the voucher.
        Assert.Equal(New String() {"Jurnal tidak balance . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Empty(JournalLines(Voucher))

        Screen.TxtKodeAcc.Text = "110000"
        ' 110000 is refused as a header account (kepala account), and the box is emptied so it
        ' cannot be used for a line.
        Assert.Equal(New String() {"Kode account yang diinput tidak boleh kepala account!"}, Dialogs(Sub() Raise(Screen.TxtKodeAcc, "OnLeave", EventArgs.Empty)).ToArray())
        Assert.Equal("", Screen.TxtKodeAcc.Text)

        Dim Cash As CashBook = NewCashBook("Kas_Masuk", "KM")
        Dim Month As String = Format(Screen.Tgl.Value, "yyyyMM")
        ' A voucher numbered 0041 already exists for this cash book in the screen's month, so
        ' choosing the book must offer 0042. That shows the next number is taken from the highest
        ' existing one.
        PostJournal(Cash.Initial & Month & "0041", Screen.Tgl.Value, Cash.Account, 10000, "410100")
        Screen.CmbJT.SelectedIndex = 0
        Screen.CmbKodeAcc.SelectedIndex = IndexOf(Screen.CmbKodeAcc, Cash.Account)
        Assert.Equal(Cash.Initial & Month & "0042", Screen.TxtKodeVoucher.Text)
        ' A cash-in journal takes only credit lines. The debit line is refused and does not reach
        ' LJurnal.
        Assert.Equal(New String() {"Jurnal masuk tidak boleh ada nilai debit . . ! !"}, AddLine(Screen, "410100", "penjualan", 0, "10000").ToArray())
        Assert.Equal(0, Screen.LJurnal.Items.Count)

        ' Removing the permission before opening the voucher means the delete is refused with the
        ' authorisation message, whose text contains a carriage return, and the voucher stays.
        Exec("DELETE FROM auth_center WHERE kode_perusahaan = '001' AND userid = 'ADMIN' AND auth_name = 'HAPUS DATA JURNAL'")
        Try
            OpenVoucher(Screen, Cash.Initial & Month & "0041")
            Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "HAPUS DATA JURNAL!"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
            Assert.Equal(1, CInt(Scalar("select count(*) from jurnal where kode_voucher = '" & Cash.Initial & Month & "0041'")))
        Finally
            ' The permission is given back in the finally block, so later tests that delete
            ' journals still have it.
            Grant("HAPUS DATA JURNAL")
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub JournalListShowsTheDaysVouchersTheirLinesAndOpensOneInTheJournalScreen()
        Dim Account As String = NewAccountCode()
        AddAccount(Account, "SEWA " & Account, "D")
        ' "JE09", then the current month, then the last four digits of the fresh account code.
        ' Account codes are unique among company 001's accounts, so each run gets a voucher of its
        ' own.
        Dim Voucher As String = "JE09" & Format(Now, "yyyyMM") & Account.Substring(2)
        Exec("INSERT INTO jurnal (kode_perusahaan, kode_voucher, tanggal, keterangan, userid, ref_no, kode_proyek) VALUES ('001', @p0, @p1, @p2, 'ADMIN', '', 'PUSAT')", Voucher, Now, "SEWA TOKO " & Account)
        Exec("INSERT INTO detail_jurnal (kode_perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, @p1, 'SEWA', 2500000, 0, 1)", Voucher, Account)
        Exec("INSERT INTO detail_jurnal (kode_perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, '110100', 'KAS', 0, 2500000, 1)", Voucher)
        Dim Screen As Display_Jurnal = FromMenu(Of Display_Jurnal)("Akuntansi", "Daftar Jurnal")

        Screen.ChkTgl.Checked = False
        ' With both the date filter and the parameter filter unchecked, showing the list is
        ' refused. One of the two filters has to be chosen.
        Assert.Equal(New String() {"Pilihan filter harus diisi salah satu . . ! !"}, Dialogs(Sub() Screen.BtnTampil.PerformClick()).ToArray())
        Screen.ChkTgl.Checked = True
        Screen.ChkParam.Checked = True
        ' Column index 1 is searched with the lower-case description, and it matches the stored
        ' upper-case "SEWA TOKO ...". The row shows the voucher's total, 2.500.000,00.
        Screen.CmbKolom.SelectedIndex = 1
        Screen.TxtValue.Text = "sewa toko " & Account
        Screen.BtnTampil.PerformClick()
        Assert.Equal(New String() {Voucher & "|" & Format(Now, "dd-MMM-yyyy") & "|SEWA TOKO " & Account & "|2.500.000,00|ADMIN"}, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text))).ToArray())

        Screen.L1.Items(0).Selected = True
        Screen.L1.Items(0).Focused = True
        ' Clicking the selected and focused voucher fills L2 with its lines. Account codes appear
        ' with a dot after three digits, followed by the account name, the line text, debit and
        ' credit.
        Raise(Screen.L1, "OnClick", EventArgs.Empty)
        Assert.Equal(New String() {Account.Substring(0, 3) & "." & Account.Substring(3) & "|SEWA " & Account & "|SEWA|2.500.000,00|0,00", "110.100|KAS|KAS|0,00|2.500.000,00"}, Screen.L2.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text))).ToArray())

        ' Double-clicking opens the voucher in the journal screen as an MDI child of Dynamic_Menu,
        ' already in update mode with both of its lines loaded.
        Assert.Empty(Dialogs(Sub() Raise(Screen.L1, "OnDoubleClick", EventArgs.Empty)))
        Dim Journal As Jurnal_New = IxsaDex.My.MyProject.Forms.Jurnal_New
        Assert.True(Journal.Visible)
        Assert.Same(IxsaDex.My.MyProject.Forms.Dynamic_Menu, Journal.MdiParent)
        Assert.Equal(Voucher, Journal.TxtKodeVoucher.Text)
        Assert.Equal("&Update", Journal.BtnSimpan.Text)
        Assert.Equal(2, Journal.LJurnal.Items.Count)
        Journal.Close()
        Screen.Close()
    End Sub

    <Fact>
    Public Sub PeriodClosingCarriesEachAccountsBalanceIntoTheMonth()
        Dim Asset As String = NewAccountCode()
        AddAccount(Asset, "DEPOSITO " & Asset, "D")
        Dim Debt As String = NewAccountCode()
        AddAccount(Debt, "PINJAMAN " & Debt, "K")
        ' The asset starts February 2001 at 500000. Both March vouchers fall inside the 1–31 March
        ' range, including the one at 11 PM on 31 March; the April voucher falls outside it.
        Exec("INSERT INTO saldo (kode_perusahaan, kode_account, tahun, saldo) VALUES ('001', @p0, '200102', 500000)", Asset)
        PostJournal("JE01200103" & Asset.Substring(2), #3/10/2001#, Asset, 200000, Debt)
        PostJournal("JE01200103" & Debt.Substring(2), #3/31/2001 11:00:00 PM#, Debt, 50000, Asset)
        PostJournal("JE01200104" & Asset.Substring(2), #4/1/2001#, Asset, 999000, Debt)
        Dim Screen As Tutup_Buku = FromMenu(Of Tutup_Buku)("Akuntansi", "Tutup Buku")
        Screen.Tgl1.Value = #3/1/2001#
        Screen.Tgl2.Value = #3/31/2001#

        ' Answering No to the confirmation stops the closing, so no March balance is written for
        ' the asset.
        Assert.Equal(New String() {"Anda yakin akan melakukan proses tutup buku . . ? ?"}, Dialogs(Sub() Screen.BtnProses.PerformClick(), {DialogResult.No}).ToArray())
        Assert.Null(Scalar("select saldo from saldo where kode_account = '" & Asset & "' and tahun = '200103'"))

        Assert.Equal(New String() {"Anda yakin akan melakukan proses tutup buku . . ? ?", "Proses tutup buku selesai . . ! !"}, Dialogs(Sub() Screen.BtnProses.PerformClick()).ToArray())
        ' Asset (posisi D): 500000 + 200000 debit − 50000 credit = 650000. Debt (posisi K): 200000
        ' credit − 50000 debit = 150000. The 999000 of April is left out of both.
        Assert.Equal(650000D, CDec(Scalar("select saldo from saldo where kode_account = '" & Asset & "' and tahun = '200103'")))
        Assert.Equal(150000D, CDec(Scalar("select saldo from saldo where kode_account = '" & Debt & "' and tahun = '200103'")))
        ' The debt account had no February row before. After the closing there is one with 0,
        ' which is the row the check reads.
        Assert.Equal(0D, CDec(Scalar("select saldo from saldo where kode_account = '" & Debt & "' and tahun = '200102'")))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub DecemberClosingPutsTheYearsProfitOnTheRetainedEarningsAccount()
        Dim Sales As String = NewAccountCode()
        AddAccount(Sales, "PENJUALAN JASA " & Sales, "K")
        Dim Cost As String = NewAccountCode()
        AddAccount(Cost, "BIAYA SEWA " & Cost, "D")
        ' Registering the accounts in LR_Penjualan and LR_Biaya makes them the sales and cost
        ' accounts that the December closing totals into profit.
        Exec("INSERT INTO LR_Penjualan (kode_perusahaan, kode_account) VALUES ('001', @p0)", Sales)
        Exec("INSERT INTO LR_Biaya (kode_perusahaan, kode_account) VALUES ('001', @p0)", Cost)
        Dim Retained As Object = Scalar("select kode_account from lr_ditahan where kode_perusahaan = '001'")
        ' If the company already has a retained-earnings account it is used as is. Otherwise one
        ' is created here, and it is removed again in the finally block.
        Dim OwnRetained As Boolean = Retained Is Nothing
        If OwnRetained Then
            Retained = NewAccountCode()
            AddAccount(Retained, "LABA DITAHAN", "K")
            Exec("INSERT INTO LR_Ditahan (kode_perusahaan, kode_account) VALUES ('001', @p0)", Retained)
        End If
        Try
            ' Mod binds tighter than +, so the year is 1901 plus the code's last five digits
            ' modulo 98, in the range 1901 to 1998. For example, code 912345 gives 12345 Mod 98 =
            ' 95, so the year is 1996.
            Dim Year As Integer = 1901 + CInt(Sales.Substring(1)) Mod 98
            PostJournal("JE01" & Year & "06" & Sales.Substring(2), New Date(Year, 6, 15), "110100", 1000000, Sales)
            PostJournal("JE01" & Year & "12" & Cost.Substring(2), New Date(Year, 12, 5), Cost, 300000, "110100")
            Dim Screen As Tutup_Buku = FromMenu(Of Tutup_Buku)("Akuntansi", "Tutup Buku")
            Screen.Tgl1.Value = New Date(Year, 12, 1)
            Screen.Tgl2.Value = New Date(Year, 12, 31)

            Assert.Equal("Proses tutup buku selesai . . ! !", Dialogs(Sub() Screen.BtnProses.PerformClick()).Last())
            ' Sales of 1000000 credit minus costs of 300000 debit leaves 700000 profit, which
            ' lands on the retained-earnings account for December of that year. The cost account
            ' closes at its own 300000.
            Assert.Equal(700000D, CDec(Scalar("select saldo from saldo where kode_account = '" & CStr(Retained) & "' and tahun = '" & Year & "12'")))
            Assert.Equal(300000D, CDec(Scalar("select saldo from saldo where kode_account = '" & Cost & "' and tahun = '" & Year & "12'")))
            Screen.Close()
        Finally
            ' The finally block removes the profit-and-loss registrations even when an assert
            ' fails, so later closings do not pick up these accounts.
            Exec("DELETE FROM LR_Penjualan WHERE kode_perusahaan = '001' AND kode_account = @p0", Sales)
            Exec("DELETE FROM LR_Biaya WHERE kode_perusahaan = '001' AND kode_account = @p0", Cost)
            If OwnRetained Then Exec("DELETE FROM LR_Ditahan WHERE kode_perusahaan = '001' AND kode_account = @p0", Retained)
        End Try
    End Sub

    <Fact>
    Public Sub MonthEndPayablesAndReceivablesAddTheMonthsInvoicesToLastMonthsBalance()
        Dim Supplier As String = "S" & NewAccountCode()
        Exec("INSERT INTO suppliers (kode_perusahaan, kode_supplier, nama) VALUES ('001', @p0, @p1)", Supplier, "PEMASOK " & Supplier)
        ' The supplier ends April 2003 owing 250000 over 2 invoices. The invoices of 1 May and of
        ' 8 PM on 31 May fall in May; the one of 1 June does not.
        Exec("INSERT INTO saldo_hutang (kode_perusahaan, kode_supplier, Periode, total, inv) VALUES ('001', @p0, '200304', 250000, 2)", Supplier)
        For Each Invoice In New Object()() {New Object() {"030501PI" & Supplier, #5/1/2003#, 1000000}, New Object() {"030531PI" & Supplier, #5/31/2003 8:00:00 PM#, 500000}, New Object() {"030601PI" & Supplier, #6/1/2003#, 700000}}
            Exec("INSERT INTO Purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, gtotal) VALUES ('001', @p0, @p1, @p2, @p3)", Invoice(0), Invoice(1), Supplier, Invoice(2))
        Next
        Dim Customer As String = "C" & NewAccountCode()
        Exec("INSERT INTO customers (kode_perusahaan, kode_kategori, kode_customer, nama) VALUES ('001', 'UMUM', @p0, @p1)", Customer, "PELANGGAN " & Customer)
        Exec("INSERT INTO Penjualan (Kode_Perusahaan, No_Faktur, Tanggal, Kode_Kategori, Kode_Customer, gtotal) VALUES ('001', @p0, @p1, 'UMUM', @p2, 350000)", "030510PS" & Customer, #5/10/2003#, Customer)
        Dim Screen As Proses_Tutup_Saldo_Hutang_Piutang = FromMenu(Of Proses_Tutup_Saldo_Hutang_Piutang)("Akuntansi", "Tutup Saldo Hutang Piutang")
        Screen.CmbHP.SelectedIndex = 0
        ' CmbBulan index 4 is May, and CmbHP index 0 closes payables while index 1 closes
        ' receivables. A two-digit year is refused before anything is processed.
        Screen.CmbBulan.SelectedIndex = 4
        Screen.TxtTahun.Text = "03"
        Assert.Equal(New String() {"Tahun harus diisi 4 digit . . ! !"}, Dialogs(Sub() Screen.BtnProses.PerformClick()).ToArray())

        Screen.TxtTahun.Text = "2003"
        Assert.Equal(New String() {"Proses tutup stock . . ? ?", "Proses tutup saldo . . ! !"}, Dialogs(Sub() Screen.BtnProses.PerformClick()).ToArray())
        ' Payables for May: 250000 + 1000000 + 500000 = 1750000, over 2 + 2 = 4 invoices. The June
        ' invoice is not counted.
        Assert.Equal("1750000,0000|4", String.Join("|", Rows("select total, inv from saldo_hutang where kode_supplier = '" & Supplier & "' and periode = '200305'").Rows(0).ItemArray))

        Screen.CmbHP.SelectedIndex = 1
        Dialogs(Sub() Screen.BtnProses.PerformClick())
        ' The customer has no April balance, so May closes at the one 350000 invoice.
        Assert.Equal("350000,0000|1", String.Join("|", Rows("select total, inv from saldo_piutang where kode_customer = '" & Customer & "' and periode = '200305'").Rows(0).ItemArray))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A customer owes 200,000 from April. In May a 350,000 invoice is added and the April invoice
    ''' is paid, so May closes at 350,000 over one invoice; June has no sales and no payments and
    ''' carries May's balance over. A supplier paid for April's 300,000 invoice in May, while a
    ''' 1,000,000 invoice came in, closes May at 1,000,000 over one invoice.
    ''' </summary>
    <Fact>
    Public Sub MonthEndPayablesAndReceivablesSubtractTheMonthsPaymentsAndCarryAQuietMonth()
        Dim Customer As String = "C" & NewAccountCode()
        Exec("INSERT INTO customers (kode_perusahaan, kode_kategori, kode_customer, nama) VALUES ('001', 'UMUM', @p0, @p1)", Customer, "PELANGGAN " & Customer)
        ' This test starts receivables with an April balance of 200000 over 1 invoice. The May
        ' payment settles an April invoice number, so both the amount and the invoice count drop
        ' by one invoice.
        Exec("INSERT INTO saldo_piutang (kode_perusahaan, kode_kategori, kode_customer, Periode, total, inv) VALUES ('001', 'UMUM', @p0, '200304', 200000, 1)", Customer)
        Exec("INSERT INTO Penjualan (Kode_Perusahaan, No_Faktur, Tanggal, Kode_Kategori, Kode_Customer, gtotal) VALUES ('001', @p0, @p1, 'UMUM', @p2, 350000)", "030510PS" & Customer, #5/10/2003#, Customer)
        Exec("INSERT INTO Pelunasan_Penjualan (kode_perusahaan, no_pelunasan, tanggal) VALUES ('001', @p0, @p1)", "LP" & Customer, #5/20/2003#)
        Exec("INSERT INTO pelunasan_penjualan_details (kode_perusahaan, no_pelunasan, no_faktur_jual, kode_kategori, kode_customer, total, ndiskon, disc_nominal, bayar) VALUES ('001', @p0, @p1, 'UMUM', @p2, 200000, 0, 0, 200000)", "LP" & Customer, "030415PS" & Customer, Customer)
        Dim Screen As Proses_Tutup_Saldo_Hutang_Piutang = FromMenu(Of Proses_Tutup_Saldo_Hutang_Piutang)("Akuntansi", "Tutup Saldo Hutang Piutang")
        Screen.CmbHP.SelectedIndex = 1
        Screen.TxtTahun.Text = "2003"
        ' Indexes 4 and 5 close May and then June. June has no sales and no payments, so it can
        ' only take May's balance over.
        For Each Month As Integer In New Integer() {4, 5}
            Screen.CmbBulan.SelectedIndex = Month
            Assert.Equal(New String() {"Proses tutup stock . . ? ?", "Proses tutup saldo . . ! !"}, Dialogs(Sub() Screen.BtnProses.PerformClick()).ToArray())
        Next
        ' May: 200000 + 350000 − 200000 paid = 350000, and 1 + 1 − 1 = 1 invoice. June repeats the
        ' same figures.
        Assert.Equal("350000,0000|1", String.Join("|", Rows("select total, inv from saldo_piutang where kode_customer = '" & Customer & "' and periode = '200305'").Rows(0).ItemArray))
        Assert.Equal("350000,0000|1", String.Join("|", Rows("select total, inv from saldo_piutang where kode_customer = '" & Customer & "' and periode = '200306'").Rows(0).ItemArray))

        Dim Supplier As String = "S" & NewAccountCode()
        Exec("INSERT INTO suppliers (kode_perusahaan, kode_supplier, nama) VALUES ('001', @p0, @p1)", Supplier, "PEMASOK " & Supplier)
        Exec("INSERT INTO saldo_hutang (kode_perusahaan, kode_supplier, Periode, total, inv) VALUES ('001', @p0, '200304', 300000, 1)", Supplier)
        Exec("INSERT INTO Purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, gtotal) VALUES ('001', @p0, @p1, @p2, 1000000)", "030501PI" & Supplier, #5/1/2003#, Supplier)
        Exec("INSERT INTO Pelunasan_Pembelian (Kode_Perusahaan, no_pelunasan, tanggal) VALUES ('001', @p0, @p1)", "LB" & Supplier, #5/20/2003#)
        Exec("INSERT INTO Pelunasan_Pembelian_Details (kode_perusahaan, no_pelunasan, no_faktur_beli, kode_supplier, total, ndiskon, disc_nominal, bayar) VALUES ('001', @p0, @p1, @p2, 300000, 0, 0, 300000)", "LB" & Supplier, "030415PI" & Supplier, Supplier)
        Screen.CmbHP.SelectedIndex = 0
        Screen.CmbBulan.SelectedIndex = 4
        Dialogs(Sub() Screen.BtnProses.PerformClick())
        ' Payables for May: 300000 + 1000000 − 300000 paid = 1000000, with 1 + 1 − 1 = 1 invoice.
        Assert.Equal("1000000,0000|1", String.Join("|", Rows("select total, inv from saldo_hutang where kode_supplier = '" & Supplier & "' and periode = '200305'").Rows(0).ItemArray))
        Screen.Close()
    End Sub

    ' ---- helpers: prerequisite rows, the journal screen ----

    ''' <summary>A six-digit account code no account of company 001 has yet, not ending in 000.</summary>
    Private Shared Function NewAccountCode() As String
        ' UseTestServer runs first, ahead of the Scalar call below.
        UseTestServer()
        ' A Static local is set once per process and then kept between calls. Seeding it from the
        ' time of day gives a value from 10000 to 89999, so separate runs start at different
        ' codes. For example, at 10:00:00 the seed is 36000 + 10000 = 46000 and the first code
        ' tried is 946001.
        Static Counter As Integer = CInt(DateTime.Now.TimeOfDay.TotalSeconds) Mod 80000 + 10000
        Do
            Counter += 1
            ' The leading 9 and the five-digit counter give six-digit codes in a range of their
            ' own.
            Dim Code As String = "9" & Counter.ToString("00000")
            ' Codes ending in 000 are skipped, the shape of the header code 110000 that the
            ' journal screen refuses as a line account. A code is also skipped when company 001
            ' already has it.
            If Not Code.EndsWith("000") AndAlso CInt(Scalar("select count(*) from accounts where kode_perusahaan = '001' and kode_account = '" & Code & "'")) = 0 Then Return Code
        Loop
    End Function

    ''' <summary>Index of the first "code | ..." item of Box for Code, or -1.</summary>
    Private Shared Function IndexOf(ByVal Box As ComboBox, ByVal Code As String) As Integer
        For i As Integer = 0 To Box.Items.Count - 1
            ' The trailing space stops a prefix match: code "91000" does not select an item
            ' "910001 | ...".
            If CStr(Box.Items(i)).StartsWith(Code & " ") Then Return i
        Next
        Return -1
    End Function

    Private Shared Sub AddAccount(ByVal Code As String, ByVal Name As String, ByVal Posisi As String)
        ' The account starts with saldo 0. Posisi "D" or "K" gives the side that the
        ' period-closing checks above follow when they compute a balance.
        Exec("INSERT INTO accounts (kode_perusahaan, kode_account, keterangan, posisi, saldo) VALUES ('001', @p0, @p1, @p2, 0)", Code, Name, Posisi)
    End Sub

    ''' <summary>"keterangan|posisi" of the account, or Nothing when it is not there.</summary>
    Private Shared Function AccountRow(ByVal Code As String) As String
        Dim Table As DataTable = Rows("select keterangan, posisi from accounts where kode_perusahaan = '001' and kode_account = '" & Code & "'")
        ' Nothing instead of a string lets the tests use Assert.Null to show that a delete or a
        ' refused save left no row.
        If Table.Rows.Count = 0 Then Return Nothing
        ' The two columns are joined as "keterangan|posisi", the shape the assertions compare
        ' against.
        Return Table.Rows(0)(0) & "|" & Table.Rows(0)(1)
    End Function

    ''' <summary>A cash or bank account of its own with the next free initial in Table (Kas_Masuk, Kas_Keluar...).</summary>
    Private Shared Function NewCashBook(ByVal Table As String, ByVal Prefix As String) As CashBook
        Dim Book As New CashBook With {.Account = NewAccountCode()}
        AddAccount(Book.Account, "KAS " & Book.Account, "D")
        ' The highest initial with this prefix is looked up, for example "KM07". Its digits plus
        ' one give "KM08". With no rows, max returns DBNull and the book starts at "KM01".
        Dim Last As Object = Scalar("select max(inisial) from " & Table & " where kode_perusahaan = '001' and left(inisial,2) = '" & Prefix & "'")
        Book.Initial = Prefix & (If(IsDBNull(Last) OrElse Last Is Nothing, 0, CInt(CStr(Last).Substring(2))) + 1).ToString("00")
        Exec("INSERT INTO " & Table & " (kode_perusahaan, kode_account, inisial) VALUES ('001', @p0, @p1)", Book.Account, Book.Initial)
        Return Book
    End Function

    ''' <summary>
    ''' The book's account code and initial, kept together so a test can build voucher codes and
    ''' look up the list row.
    ''' </summary>
    Private Class CashBook
        Public Account As String
        Public Initial As String
    End Class

    ''' <summary>Types one journal line (account, text, Debit 0 / Kredit 1, amount) and Enter in the amount; answers "Isi account lain" with More.</summary>
    Private Shared Function AddLine(ByVal Screen As Jurnal_New, ByVal Account As String, ByVal Text As String, ByVal Posisi As Integer, ByVal Amount As String, Optional ByVal More As Boolean = True) As List(Of String)
        Screen.TxtKodeAcc.Text = Account
        ' Leaving the account box must not raise any message for a valid line account. If it did,
        ' the line would be typed into a screen in the wrong state.
        Assert.Empty(Dialogs(Sub() Raise(Screen.TxtKodeAcc, "OnLeave", EventArgs.Empty)))
        Screen.TxtKet1.Text = Text
        Screen.CmbPosisi.SelectedIndex = Posisi
        Screen.TxtJlh.Text = Amount
        ' Enter in the amount box adds the line. The answer passed in replies to the "Isi account
        ' lain" question, and the returned list holds the messages shown, such as a refusal of a
        ' wrong-sided line.
        Return Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {If(More, DialogResult.Yes, DialogResult.No)})
    End Function

    ''' <summary>Types a voucher code into the journal screen and leaves the box, which opens the voucher.</summary>
    Private Shared Sub OpenVoucher(ByVal Screen As Jurnal_New, ByVal Voucher As String)
        Screen.TxtKodeVoucher.Text = Voucher
        ' The empty-dialog assertion makes a voucher that fails to open stop the test here and not
        ' at a later check.
        Assert.Empty(Dialogs(Sub() Raise(Screen.TxtKodeVoucher, "OnLeave", EventArgs.Empty)))
    End Sub

    ''' <summary>The lines of a voucher in posting order: "account|text|debit|kredit".</summary>
    Private Shared Function JournalLines(ByVal Voucher As String) As String()
        ' Ordering by nomor gives the lines in the order they were posted. This is how the tests
        ' can show that a cash line comes first for cash-in journals and last for cash-out
        ' journals.
        Return Rows("select kode_account, keterangan, debit, kredit from detail_jurnal where kode_perusahaan = '001' and kode_voucher = '" & Voucher & "' order by nomor").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    ''' <summary>Gives ADMIN the permission Name that Grant_Oto checks (as Otorisasi Fitur does).</summary>
    Private Shared Sub Grant(ByVal Name As String)
        ' INSERT … SELECT … WHERE NOT EXISTS adds the permission only once, so repeated grants
        ' never create duplicate auth_center rows. @p0 is used in both places.
        Exec("INSERT INTO auth_center (kode_perusahaan, userid, group_name, auth_name) SELECT '001', 'ADMIN', 'AKUNTANSI', @p0 WHERE NOT EXISTS (SELECT 1 FROM auth_center WHERE kode_perusahaan = '001' AND userid = 'ADMIN' AND auth_name = @p0)", Name)
    End Sub

    ''' <summary>A two-line journal: Amount on the debit of DebitAccount and the credit of CreditAccount.</summary>
    Private Shared Sub PostJournal(ByVal Voucher As String, ByVal Day As Date, ByVal DebitAccount As String, ByVal Amount As Decimal, ByVal CreditAccount As String)
        ' The header carries fixed text, user and project. The date is the one argument that
        ' matters, since it decides which month or closing period the voucher falls in.
        Exec("INSERT INTO jurnal (kode_perusahaan, kode_voucher, tanggal, keterangan, userid, ref_no, kode_proyek) VALUES ('001', @p0, @p1, 'UJI', 'ADMIN', '', 'PUSAT')", Voucher, Day)
        Exec("INSERT INTO detail_jurnal (kode_perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, @p1, 'UJI', @p2, 0, 1)", Voucher, DebitAccount, Amount)
        ' Both lines carry the same amount, so the voucher always balances, with one debit line
        ' and one credit line.
        Exec("INSERT INTO detail_jurnal (kode_perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, @p1, 'UJI', 0, @p2, 1)", Voucher, CreditAccount, Amount)
    End Sub
End Class
