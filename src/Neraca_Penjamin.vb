Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Neraca
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NewArrayList is used as a lookup of group labels during rekap output. An entry matches a
    ''' group when its first six characters equal the group's three-character prefix followed by
    ''' "000". The text from its tenth character onward becomes the printed description.
    ''' </summary>
    Dim NewArrayList As New ArrayList
    ''' <summary>
    ''' Proyek is the project filter passed to every GetSaldoBerjalan call in this handler. It is
    ''' "GABU" when the first combo entry is selected; otherwise it is the trimmed text before the
    ''' first "|" of the combo text.
    ''' </summary>
    Dim Proyek As String
    ''' <summary>
    ''' xLR1, xLR2 and xLR3 switch on the purchase, cost-of-goods and tax steps of the profit
    ''' calculation. xN1 and xN2 switch on the prepaid-expense asset block and the
    ''' received-in-advance liability block. Each is reset to "T" on every click and becomes "Y"
    ''' only from the matching company flag.
    ''' </summary>
    Dim xLR1, xLR2, xLR3 As String
    Dim xN1, xN2 As String
    ''' <summary>
    ''' KodeAwal holds the three-character prefix of the last group written in rekap mode. A
    ''' following entry with the same prefix is skipped, so only consecutive repeats are merged.
    ''' </summary>
    Dim KodeAwal As String
    ''' <summary>
    ''' Code and Desc are not cleared when a new group starts. If a prefix finds no match in
    ''' NewArrayList, the row reuses the previous group's code and description, or empty strings for
    ''' the first group of a block.
    ''' </summary>
    Dim Code As String
    Dim Desc As String
    Dim First As Boolean
    ''' <summary>
    ''' Urutan is the nourut position of the next right-hand line (liabilities and equity). It
    ''' starts at the smallest nourut of this user's rows plus two and moves down one position for
    ''' each right-side line written.
    ''' </summary>
    Dim Urutan As Integer
    ''' <summary>
    ''' Saldo is the balance of the current account or group. SaldoAkhir is the running sum of the
    ''' current block and is reset at the start of each block. TotalAktiva and TotalPasiva collect
    ''' the block sums for the closing row.
    ''' </summary>
    Dim Saldo, SaldoAkhir, TotalAktiva, TotalPasiva As Double
    ''' <summary>
    ''' These hold the profit-and-loss chain. Gross profit is sales minus purchases minus cost of
    ''' goods. The operating result is gross profit minus expenses. LR is the operating result plus
    ''' other income minus other expenses and tax, and it is later shown inside the equity block.
    ''' </summary>
    Dim Penj_Bersih, Pembelian, HPP, LRKotor, LRUsaha, Pend_Lain, Biaya_Lain, Pajak, LR As Double

    ''' <summary>
    ''' Builds the balance sheet as two-column rows in the Neraca table for the current company and
    ''' user, then shows it through a Crystal report. The order is fixed. LR is worked out first
    ''' because the equity block needs it. The left-hand blocks are inserted as new rows. The
    ''' right-hand blocks then fill those same rows by nourut before appending any extra rows.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim Records As Integer
        Dim I, A As Integer

        ' Validation stops at the first failed check. A reversed period resets both pickers to
        ' today's date and sends the user back to the first picker. LvBDD and LvPDD are not
        ' checked; their blocks run only when the company flags ask for them, and an empty list
        ' there just adds no account rows.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian")
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        ElseIf LvAL.Items.Count = 0 Then
            MessageBox.Show("Kode account aktiva lancar minimal 1 account . . ", "Perhatian")
            Me.TabControl1.SelectedIndex = 0
            CmbAL.Focus()
            Exit Sub
        ElseIf LvAT.Items.Count = 0 Then
            MessageBox.Show("Kode account aktiva tetap minimal 1 account . . ", "Perhatian")
            Me.TabControl1.SelectedIndex = 1
            CmbAT.Focus()
            Exit Sub
        ElseIf LvHL.Items.Count = 0 Then
            MessageBox.Show("Kode account hutang lancar minimal 1 account . . ", "Perhatian")
            Me.TabControl1.SelectedIndex = 2
            CmbHL.Focus()
            Exit Sub
        ElseIf LvHJP.Items.Count = 0 Then
            MessageBox.Show("Kode account hutang jangka panjang minimal 1 account . . ", "Perhatian")
            Me.TabControl1.SelectedIndex = 3
            CmbHJP.Focus()
            Exit Sub
        ElseIf LvModal.Items.Count = 0 Then
            MessageBox.Show("Kode account modal minimal 1 account . . ", "Perhatian")
            Me.TabControl1.SelectedIndex = 4
            CmbModal.Focus()
            Exit Sub
        ElseIf LvALL.Items.Count = 0 Then
            MessageBox.Show("Kode account aktiva lain-lain minimal 1 account . . ", "Perhatian")
            Me.TabControl1.SelectedIndex = 4
            CmbModal.Focus()
            Exit Sub
        ElseIf RBRekap.Checked = False And RBDetail.Checked = False Then
            MessageBox.Show("Jenis laporan harus diisi salah satu . .", "Perhatian")
            RBRekap.Focus()
            Exit Sub
        End If

        ' This connection is used only to read the company row. If no row matches KodePerusahaan,
        ' all five flags stay "T". Purchases, cost of goods and tax then count as zero, and both
        ' optional balance-sheet blocks are left out.
        Call OpenConn()
        xLR1 = "T"
        xLR2 = "T"
        xLR3 = "T"
        xN1 = "T"
        xN2 = "T"
        SQL = "Select * From Perusahaan Where Kode_Perusahaan = '" & KodePerusahaan & "'"
        Using MyDr As SqlDataReader = Open(SQL, False)
            With MyDr
                If .Read Then
                    ' Only the value "Y" turns a flag on; any other stored value leaves it at "T".
                    If !flag_lrpembelian = "Y" Then xLR1 = "Y"
                    If !flag_lrhpp = "Y" Then xLR2 = "Y"
                    If !flag_lrpajak = "Y" Then xLR3 = "Y"
                    If !flag_nbiayadd = "Y" Then xN1 = "Y"
                    If !flag_npendapatandd = "Y" Then xN2 = "Y"
                End If
            End With
        End Using
        Call CloseConn()

        ' The part of the combo text before the first bar becomes the project code for the balance
        ' queries. The part after it is reused later in the report title. Index 0 is treated as
        ' the combined view and maps to "GABU" instead.
        Pisah = CmbProyek.Text.Split("|")
        If CmbProyek.SelectedIndex = 0 Then
            Proyek = "GABU"
        Else
            Proyek = Pisah(0).Trim
        End If
        'Memulai pengelompokan LR

        SaldoAkhir = 0
        First = True
        ' The connection opened here stays open until the Lewat label. The SqlCommand objects
        ' below are built directly on Cn, and Execute and Binding run in between.
        Call OpenConn()
        'LRPenjualan
        SQL = "Select a.*,b.Keterangan from LR_Penjualan as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
        ' The inner join keeps only LR_Penjualan rows whose account also exists in accounts for
        ' this company. A listed code with no account row adds nothing to net sales.
        Using MyDtSet As DataSet = Binding(SQL, False)
            With MyDtSet.Tables("MyTable")
                Saldo = 0
                KodeAwal = ""
                For Records = 0 To .Rows.Count - 1
                    ' Each sales account adds its balance for Tgl1 to Tgl2, passing "2", True and
                    ' "KANAN". The month-year key uses the "Myyyy" pattern, which writes the month
                    ' without padding: a March date gives "3" followed by the four-digit year.
                    ' Saldo is overwritten on every row, so only SaldoAkhir carries the sum.
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_Account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KANAN")
                    SaldoAkhir = SaldoAkhir + Saldo
                Next
            End With
        End Using

        Penj_Bersih = SaldoAkhir

        'Pembelian
        If xLR1 = "Y" Then
            ' When the purchase flag is off, Pembelian is set to zero and drops out of gross
            ' profit. HPP and tax follow the same pattern further down.
            SaldoAkhir = 0
            First = True
            SQL = "Select a.*,b.Keterangan from LR_Pembelian as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            Using MyDtSet As DataSet = Binding(SQL, False)
                With MyDtSet.Tables("MyTable")
                    Saldo = 0
                    KodeAwal = ""
                    For Records = 0 To .Rows.Count - 1
                        ' Purchase, cost-of-goods, expense, other-expense and tax groups pass
                        ' "KIRI" as the last argument. Sales and other income pass "KANAN".
                        Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")
                        SaldoAkhir = SaldoAkhir + Saldo
                    Next
                End With
            End Using

            Pembelian = SaldoAkhir
        Else
            Pembelian = 0
        End If

        'HPP
        If xLR2 = "Y" Then
            ' Cost of goods is summed exactly like purchases, with its accounts taken from LR_HPP.
            SaldoAkhir = 0
            First = True
            SQL = "Select a.*,b.Keterangan from LR_HPP as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            Using MyDtSet As DataSet = Binding(SQL, False)
                With MyDtSet.Tables("MyTable")
                    Saldo = 0
                    KodeAwal = ""
                    For Records = 0 To .Rows.Count - 1
                        Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")
                        SaldoAkhir = SaldoAkhir + Saldo
                    Next
                End With
            End Using

            HPP = SaldoAkhir
        Else
            HPP = 0
        End If

        ' Worked example: net sales 1,000, purchases 300 and HPP 200 give LRKotor = 1,000 − 300 −
        ' 200 = 500.
        LRKotor = Penj_Bersih - Pembelian - HPP

        'Biaya
        SaldoAkhir = 0
        First = True
        SQL = "Select a.*,b.Keterangan from LR_Biaya as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
        Using MyDtSet As DataSet = Binding(SQL, False)
            With MyDtSet.Tables("MyTable")
                Saldo = 0
                For Records = 0 To .Rows.Count - 1
                    ' Operating expenses are not kept in a field of their own. Their sum is only
                    ' used in the subtraction that follows.
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")
                    SaldoAkhir = SaldoAkhir + Saldo
                Next
            End With
        End Using

        ' Continuing the example, expenses of 150 give LRUsaha = 500 − 150 = 350.
        LRUsaha = LRKotor - SaldoAkhir

        'Pendapatan Lain
        SaldoAkhir = 0
        First = True
        SQL = "Select a.*,b.Keterangan from LR_Pendapatan as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
        Using MyDtSet As DataSet = Binding(SQL, False)
            With MyDtSet.Tables("MyTable")
                Saldo = 0
                For Records = 0 To .Rows.Count - 1
                    ' Other income is read with "KANAN", like sales, and is added to the result
                    ' rather than subtracted.
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KANAN")
                    SaldoAkhir = SaldoAkhir + Saldo
                Next
            End With
        End Using

        Pend_Lain = SaldoAkhir

        'Biaya Lain
        SaldoAkhir = 0
        First = True
        SQL = "Select a.*,b.Keterangan from LR_Biaya_Lain as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
        Using MyDtSet As DataSet = Binding(SQL, False)
            With MyDtSet.Tables("MyTable")
                Saldo = 0
                For Records = 0 To .Rows.Count - 1
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")
                    SaldoAkhir = SaldoAkhir + Saldo
                Next
            End With
        End Using

        Biaya_Lain = SaldoAkhir

        ' With other income 50 and other expenses 30, LR = 350 + 50 − 30 = 370, before tax.
        LR = LRUsaha + Pend_Lain - Biaya_Lain

        'Pajak
        If xLR3 = "Y" Then
            SaldoAkhir = 0
            First = True
            SQL = "Select a.*,b.Keterangan from LR_Pajak as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            Using MyDtSet As DataSet = Binding(SQL, False)
                With MyDtSet.Tables("MyTable")
                    Saldo = 0
                    KodeAwal = ""
                    For Records = 0 To .Rows.Count - 1
                        ' Tax accounts come from LR_Pajak, are summed like the other expense
                        ' groups, and are used only when xLR3 is "Y".
                        Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), .Rows(Records).Item("Kode_account"), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")
                        SaldoAkhir = SaldoAkhir + Saldo
                    Next
                End With
            End Using

            Pajak = SaldoAkhir
        Else
            Pajak = 0
        End If
        ' Tax comes off last. With tax of 70 the final LR is 300, which appears as the
        ' current-year profit line in the equity block and is included in TOTAL MODAL.
        LR = LR - Pajak


        'Mulai Memproses Neraca

        'Menghapus Data Pada Tabel Neraca
        Using Command As New SqlCommand("Delete From Neraca Where Kode_Perusahaan = @kode_perusahaan and UserID = @userid", Cn)
            ' Rows left over from an earlier run by this company and user are removed first, so a
            ' rerun does not mix old lines into the new layout. Rows of other users are kept apart
            ' by the UserID column.
            Command.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
            Command.Parameters.AddWithValue("@userid", UserID)
            Command.ExecuteNonQuery()
        End Using
        ' Both grand totals start at zero on every click, because they are class fields that keep
        ' their values between clicks.
        TotalAktiva = 0
        TotalPasiva = 0

        'proses Aktiva Lancar
        SaldoAkhir = 0
        First = True

        ' The first two rows fill both columns at once: the AKTIVA LANCAR and HUTANG LANCAR
        ' headings, then a GRS line on each side. The right-hand cursor later starts at the
        ' smallest nourut plus two to step past these two rows. The account-code columns carry
        ' marker values such as JUDUL, GRS, SPACE and TOTAL next to real account codes.
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','JUDUL','AKTIVA LANCAR',NULL,'JUDUL','HUTANG LANCAR',NULL,'" & UserID & "')", False)
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','GRS','',NULL,'GRS','',NULL,'" & UserID & "')", False)

        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        ' In rekap mode, one row is written for each run of consecutive entries sharing the first
        ' three characters of their code after Ganti. For example, codes 111001, 111002, 112001 in
        ' that order give two rows, for 111 and 112. The order 111001, 112001, 111002 gives three
        ' rows, because only the previous prefix is remembered.
        For I = 0 To LvAL.Items.Count - 1
            If RBRekap.Checked Then
                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvAL.Items(I).Text), 3) Then
                    ' A skipped entry jumps straight to the label and writes nothing. DoEvents
                    ' lets the form handle pending window messages while long lists are processed.
                    Application.DoEvents()
                    GoTo Lanjut1
                End If
                'Membuat Saldo Untuk Rekap
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(LvAL.Items(I).Text, 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KIRI")
                KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvAL.Items(I).Text), 3)

                For A = 0 To NewArrayList.Count - 1
                    ' The label is found by building prefix & "000". Prefix 111 matches the first
                    ' entry whose first six characters are 111000, and the search stops at that
                    ' first match.
                    If Microsoft.VisualBasic.Left(Ganti(LvAL.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                        Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                        Desc = Mid(NewArrayList(A), 10)
                        Exit For
                    End If
                Next
                ' Rekap rows add the group balance exactly as returned. The D/K sign rule of the
                ' detail branch is not applied here.
                SaldoAkhir = SaldoAkhir + Saldo

                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)


            Else
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvAL.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KIRI")
                ' A third column of "K" negates the balance on the asset side. A returned 500 then
                ' becomes −500 and lowers the block total by 500. The right-side blocks apply the
                ' same rule to "D" instead.
                If LvAL.Items(I).SubItems(2).Text = "K" Then
                    Saldo = -Saldo
                End If
                SaldoAkhir = SaldoAkhir + Saldo

                ' The description is the list view's second column, upper-cased, with each single
                ' quote doubled so the SQL literal stays closed.
                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Ganti(LvAL.Items(I).Text) & "','" & LvAL.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)

            End If
Lanjut1:
        Next

        ' A SPACE row separates the accounts from the total. The block sum goes into TotalAktiva
        ' before the TOTAL AKTIVA LANCAR row is written with the same value.
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        TotalAktiva = TotalAktiva + SaldoAkhir
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','TOTAL','TOTAL AKTIVA LANCAR'," & Ubah(SaldoAkhir) & ",NULL,NULL,NULL,'" & UserID & "')", False)

        'proses Aktiva Tetap
        SaldoAkhir = 0
        First = True

        ' Fixed assets are written only on the left, as new rows after the current-asset total. A
        ' spacer, the AKTIVA TETAP heading and a GRS line come first, and the right-hand columns
        ' of these rows stay NULL for now.
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','JUDUL','AKTIVA TETAP',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','GRS','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        For I = 0 To LvAT.Items.Count - 1
            If RBRekap.Checked Then
                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvAT.Items(I).Text), 3) Then
                    Application.DoEvents()
                    GoTo Lanjut11
                End If
                'Membuat Saldo Untuk Rekap
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvAT.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KIRI")
                KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvAT.Items(I).Text), 3)

                For A = 0 To NewArrayList.Count - 1
                    If Microsoft.VisualBasic.Left(Ganti(LvAT.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                        Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                        Desc = Mid(NewArrayList(A), 10)
                        Exit For
                    End If
                Next
                SaldoAkhir = SaldoAkhir + Saldo

                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)


            Else
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvAT.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KIRI")
                If LvAT.Items(I).SubItems(2).Text = "K" Then
                    Saldo = -Saldo
                End If
                SaldoAkhir = SaldoAkhir + Saldo

                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Ganti(LvAT.Items(I).Text) & "','" & LvAT.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)

            End If
Lanjut11:
        Next

        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        ' TotalAktiva now holds current assets plus fixed assets. Each block adds its own
        ' SaldoAkhir once, right before its TOTAL row.
        TotalAktiva = TotalAktiva + SaldoAkhir
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','TOTAL','TOTAL AKTIVA TETAP'," & Ubah(SaldoAkhir) & ",NULL,NULL,NULL,'" & UserID & "')", False)

        'Proses Biaya Di Depan
        SaldoAkhir = 0
        ' SaldoAkhir is reset before the flag test, so with xN1 off this block adds zero to
        ' TotalAktiva. When it is on, its accounts follow the fixed-asset total after one spacer,
        ' with no heading or total row of their own. Their sum shows only inside TOTAL AKTIVA.
        If xN1 = "Y" Then
            First = True
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,NULL,NULL,NULL,'" & UserID & "')", False) 'Spasi
            Saldo = 0
            KodeAwal = ""
            Code = ""
            Desc = ""
            For I = 0 To LvBDD.Items.Count - 1
                If RBRekap.Checked Then
                    If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBDD.Items(I).Text), 3) Then
                        Application.DoEvents()
                        GoTo Lanjut2
                    End If
                    'Membuat Saldo Untuk Rekap
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvBDD.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KIRI")
                    KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBDD.Items(I).Text), 3)

                    For A = 0 To NewArrayList.Count - 1
                        If Microsoft.VisualBasic.Left(Ganti(LvBDD.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                            Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                            Desc = Mid(NewArrayList(A), 10)
                            Exit For
                        End If
                    Next
                    SaldoAkhir = SaldoAkhir + Saldo
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)

                Else
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvBDD.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KIRI")
                    If LvBDD.Items(I).SubItems(2).Text = "K" Then
                        Saldo = -Saldo
                    End If
                    SaldoAkhir = SaldoAkhir + Saldo

                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Ganti(LvBDD.Items(I).Text) & "','" & LvBDD.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)


                End If
Lanjut2:
            Next
        End If
        ' The prepaid-expense sum goes into TotalAktiva here. SaldoAkhir is then cleared so it
        ' does not carry over into the other-asset block.
        TotalAktiva = TotalAktiva + SaldoAkhir
        SaldoAkhir = 0

        'Proses Aktiva Lain-lain
        First = True
        ' Other assets close the left column: a spacer, the AKTIVA LAINNYA heading, a GRS line,
        ' the accounts, a spacer and the block total. After this, no more left-side amounts are
        ' inserted apart from the grand total row.
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','JUDUL','AKTIVA LAINNYA',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','GRS','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        For I = 0 To LvALL.Items.Count - 1
            If RBRekap.Checked Then
                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvALL.Items(I).Text), 3) Then
                    Application.DoEvents()
                    GoTo Lanjut3
                End If
                'Membuat Saldo Untuk Rekap
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvALL.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KIRI")
                KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvALL.Items(I).Text), 3)

                For A = 0 To NewArrayList.Count - 1
                    If Microsoft.VisualBasic.Left(Ganti(LvALL.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                        Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                        Desc = Mid(NewArrayList(A), 10)
                        Exit For
                    End If
                Next
                SaldoAkhir = SaldoAkhir + Saldo
                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)

            Else
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvALL.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KIRI")
                If LvALL.Items(I).SubItems(2).Text = "K" Then
                    Saldo = -Saldo
                End If
                SaldoAkhir = SaldoAkhir + Saldo

                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','" & Ganti(LvALL.Items(I).Text) & "','" & LvALL.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "',NULL,NULL,NULL,'" & UserID & "')", False)

            End If
Lanjut3:
        Next

        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,NULL,NULL,NULL,'" & UserID & "')", False)
        TotalAktiva = TotalAktiva + SaldoAkhir
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','TOTAL','TOTAL AKTIVA LAINNYA'," & Ubah(SaldoAkhir) & ",NULL,NULL,NULL,'" & UserID & "')", False)

        'Proses Hutang Lancar
        SaldoAkhir = 0
        First = True
        ' The right-hand column starts on the third of this user's rows by nourut, because the
        ' first two already show HUTANG LANCAR and its GRS line. The left blocks above always
        ' inserted rows, so the scalar has a value to convert.
        Using Command As New SqlCommand("Select Min(nourut) + 2 From Neraca Where Kode_Perusahaan = @kode_perusahaan and UserID = @userid", Cn)
            Command.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
            Command.Parameters.AddWithValue("@userid", UserID)
            Urutan = CInt(Command.ExecuteScalar())
        End Using
        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        ' From here on, every right-side line takes one of two paths. If CekUrutan is true for
        ' position Urutan, the right columns of the existing row with that nourut are updated.
        ' Otherwise a new row is appended with a blank SPACE left side. In both cases Urutan then
        ' moves to the next position.
        For I = 0 To LvHL.Items.Count - 1
            If RBRekap.Checked Then
                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvHL.Items(I).Text), 3) Then
                    Application.DoEvents()
                    GoTo Lanjut4
                End If
                'Membuat Saldo Untuk Rekap
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvHL.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KANAN")
                KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvHL.Items(I).Text), 3)

                For A = 0 To NewArrayList.Count - 1
                    If Microsoft.VisualBasic.Left(Ganti(LvHL.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                        Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                        Desc = Mid(NewArrayList(A), 10)
                        Exit For
                    End If
                Next
                SaldoAkhir = SaldoAkhir + Saldo
                If CekUrutan(Urutan) = True Then
                    Execute("Update Neraca Set Kode_Account_Kanan = '" & Code & "', Keterangan_Kanan = '" & Replace(Desc, "'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                Else
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                End If
            Else
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvHL.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KANAN")
                ' Liability balances are negated when the third column is "D", mirroring the "K"
                ' rule on the asset side.
                If LvHL.Items(I).SubItems(2).Text = "D" Then
                    Saldo = -Saldo
                End If
                SaldoAkhir = SaldoAkhir + Saldo
                If CekUrutan(Urutan) = True Then
                    Execute("Update Neraca Set Kode_Account_Kanan = '" & Ganti(LvHL.Items(I).Text) & "', Keterangan_Kanan = '" & LvHL.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                Else
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Ganti(LvHL.Items(I).Text) & "','" & LvHL.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                End If
            End If
            ' Urutan moves on once for each written line. Rekap entries skipped by GoTo jump past
            ' this step, so a skipped entry does not leave an empty gap in the right column.
            Urutan = Urutan + 1
Lanjut4:
        Next
        ' A spacer, the TOTAL HUTANG LANCAR line and another spacer follow, each taking the next
        ' position with the same update-or-insert choice.
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'SPACE','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        ' The current-liability sum is added to TotalPasiva before its total line is written with
        ' that same SaldoAkhir.
        TotalPasiva = TotalPasiva + SaldoAkhir
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'TOTAL', Keterangan_Kanan = 'TOTAL HUTANG LANCAR',jumlah_kanan = " & Ubah(SaldoAkhir) & " Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'TOTAL','TOTAL HUTANG LANCAR'," & Ubah(SaldoAkhir) & ",'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'SPACE','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        'Proses Hutang Jangka Panjang
        SaldoAkhir = 0
        First = True

        ' The long-term debt heading and its GRS line sit beside whatever left-side rows occupy
        ' these positions, unlike the left headings, which always start new rows.
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'JUDUL', Keterangan_Kanan = 'HUTANG JANGKA PANJANG',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'JUDUL','HUTANG JANGKA PANJANG',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'GRS', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'GRS','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1


        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        For I = 0 To LvHJP.Items.Count - 1
            If RBRekap.Checked Then
                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvHJP.Items(I).Text), 3) Then
                    Application.DoEvents()
                    GoTo Lanjut5
                End If
                'Membuat Saldo Untuk Rekap
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvHJP.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KANAN")
                KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvHJP.Items(I).Text), 3)

                For A = 0 To NewArrayList.Count - 1
                    If Microsoft.VisualBasic.Left(Ganti(LvHJP.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                        Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                        Desc = Mid(NewArrayList(A), 10)
                        Exit For
                    End If
                Next
                SaldoAkhir = SaldoAkhir + Saldo

                If CekUrutan(Urutan) = True Then
                    Execute("Update Neraca Set Kode_Account_Kanan = '" & Code & "', Keterangan_Kanan = '" & Replace(Desc, "'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                Else
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                End If
                ' In this block the position moves on inside each branch rather than after it,
                ' which gives the same result: skipped rekap entries do not advance Urutan.
                Urutan = Urutan + 1

            Else
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvHJP.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KANAN")
                If LvHJP.Items(I).SubItems(2).Text = "D" Then
                    Saldo = -Saldo
                End If
                SaldoAkhir = SaldoAkhir + Saldo
                If CekUrutan(Urutan) = True Then
                    Execute("Update Neraca Set Kode_Account_Kanan = '" & Ganti(LvHJP.Items(I).Text) & "', Keterangan_Kanan = '" & LvHJP.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                Else
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Ganti(LvHJP.Items(I).Text) & "','" & LvHJP.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                End If
                Urutan = Urutan + 1
            End If
Lanjut5:
        Next

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'SPACE','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        ' TotalPasiva now holds current plus long-term liabilities, and the HJP block ends with a
        ' total line and a trailing spacer.
        TotalPasiva = TotalPasiva + SaldoAkhir
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'TOTAL', Keterangan_Kanan = 'TOTAL HUTANG JANGKA PANJANG',jumlah_kanan = " & Ubah(SaldoAkhir) & " Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'TOTAL','TOTAL HUTANG JANGKA PANJANG'," & Ubah(SaldoAkhir) & ",'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'SPACE','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1


        ' Received-in-advance accounts, like prepaid expenses, have no heading or total line. With
        ' xN2 off, SaldoAkhir stays 0 and TotalPasiva is unchanged. When it is on, these accounts
        ' follow the long-term debt spacer and end with one spacer of their own.
        SaldoAkhir = 0

        'Proses Pendapatan Diterima Di Muka
        If xN2 = "Y" Then
            First = True
            Saldo = 0
            KodeAwal = ""
            Code = ""
            Desc = ""
            For I = 0 To LvPDD.Items.Count - 1
                If RBRekap.Checked Then
                    If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvPDD.Items(I).Text), 3) Then
                        Application.DoEvents()
                        GoTo Lanjut8
                    End If
                    'Membuat Saldo Untuk Rekap
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvPDD.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KANAN")
                    KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvPDD.Items(I).Text), 3)

                    For A = 0 To NewArrayList.Count - 1
                        If Microsoft.VisualBasic.Left(Ganti(LvPDD.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                            Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                            Desc = Mid(NewArrayList(A), 10)
                            Exit For
                        End If
                    Next
                    SaldoAkhir = SaldoAkhir + Saldo
                    If CekUrutan(Urutan) = True Then
                        Execute("Update Neraca Set Kode_Account_Kanan = '" & Code & "', Keterangan_Kanan = '" & Replace(Desc, "'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                    Else
                        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    End If
                    Urutan = Urutan + 1
                Else
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvPDD.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KANAN")
                    If LvPDD.Items(I).SubItems(2).Text = "D" Then
                        Saldo = -Saldo
                    End If
                    SaldoAkhir = SaldoAkhir + Saldo
                    If CekUrutan(Urutan) = True Then
                        Execute("Update Neraca Set Kode_Account_Kanan = '" & Ganti(LvPDD.Items(I).Text) & "', Keterangan_Kanan = '" & LvPDD.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                    Else
                        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Ganti(LvPDD.Items(I).Text) & "','" & LvPDD.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    End If
                    Urutan = Urutan + 1
                End If
Lanjut8:
            Next

            If CekUrutan(Urutan) = True Then
                Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
            Else
                Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'SPACE','',NULL,'" & UserID & "')", False)
            End If
            Urutan = Urutan + 1

        End If

        ' The received-in-advance sum, or zero when the block was skipped, goes into TotalPasiva
        ' here. SaldoAkhir is cleared for the equity block.
        TotalPasiva = TotalPasiva + SaldoAkhir
        SaldoAkhir = 0

        'Proses Modal
        First = True
        ' The MODAL heading and its GRS line open the equity block at the next two right-hand
        ' positions.
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'JUDUL', Keterangan_Kanan = 'MODAL',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'JUDUL','MODAL',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'GRS', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'GRS','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1


        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        For I = 0 To LvModal.Items.Count - 1
            If RBRekap.Checked Then
                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvModal.Items(I).Text), 3) Then
                    Application.DoEvents()
                    GoTo Lanjut6
                End If
                'Membuat Saldo Untuk Rekap
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Microsoft.VisualBasic.Left(Ganti(LvModal.Items(I).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "1", False, "KANAN")
                KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvModal.Items(I).Text), 3)

                For A = 0 To NewArrayList.Count - 1
                    If Microsoft.VisualBasic.Left(Ganti(LvModal.Items(I).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(A), 6) Then
                        Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(A), 6))
                        Desc = Mid(NewArrayList(A), 10)
                        Exit For
                    End If
                Next
                SaldoAkhir = SaldoAkhir + Saldo
                If CekUrutan(Urutan) = True Then
                    Execute("Update Neraca Set Kode_Account_Kanan = '" & Code & "', Keterangan_Kanan = '" & Replace(Desc, "'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                Else
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Code & "','" & Replace(Desc, "'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                End If
                Urutan = Urutan + 1
            Else
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), Ganti(LvModal.Items(I).Text), Format(Tgl1.Value, "yyyy-MM-dd"), Format(Tgl2.Value, "yyyy-MM-dd"), "2", False, "KANAN")
                If LvModal.Items(I).SubItems(2).Text = "D" Then
                    Saldo = -Saldo
                End If
                SaldoAkhir = SaldoAkhir + Saldo
                If CekUrutan(Urutan) = True Then
                    Execute("Update Neraca Set Kode_Account_Kanan = '" & Ganti(LvModal.Items(I).Text) & "', Keterangan_Kanan = '" & LvModal.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "',jumlah_kanan = " & Ubah(Saldo) & " Where nourut = " & Urutan, False)
                Else
                    Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'" & Ganti(LvModal.Items(I).Text) & "','" & LvModal.Items(I).SubItems(1).Text.ToUpper.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                End If
                Urutan = Urutan + 1
            End If
Lanjut6:
        Next

        ' The equity total includes the current-year profit. With equity accounts summing 2,000
        ' and LR 300, TOTAL MODAL shows 2,300 and TotalPasiva grows by 2,300. The profit line
        ' itself shows LR alone.
        SaldoAkhir = SaldoAkhir + LR
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'LR', Keterangan_Kanan = 'LABA RUGI TAHUN BERJALAN',jumlah_kanan = " & Ubah(LR) & " Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'LR','LABA RUGI TAHUN BERJALAN','" & Ubah(LR) & "','" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'SPACE','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        TotalPasiva = TotalPasiva + SaldoAkhir
        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'TOTAL', Keterangan_Kanan = 'TOTAL MODAL',jumlah_kanan = " & Ubah(SaldoAkhir) & " Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','SPACE','',NULL,'TOTAL','TOTAL MODAL'," & Ubah(SaldoAkhir) & ",'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        ' Any further positions that CekUrutan still accepts get a blank SPACE right side, so a
        ' longer left column ends beside blanks. The loop stops at the first position CekUrutan
        ' rejects, and the GRS2 line is placed there.
        While CekUrutan(Urutan) = True
            Execute("Update Neraca Set Kode_Account_Kanan = 'SPACE', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
            Urutan = Urutan + 1
        End While

        If CekUrutan(Urutan) = True Then
            Execute("Update Neraca Set Kode_Account_Kanan = 'GRS2', Keterangan_Kanan = '',jumlah_kanan = NULL Where nourut = " & Urutan, False)
        Else
            Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','GRS2','',NULL,'GRS2','',NULL,'" & UserID & "')", False)
        End If
        Urutan = Urutan + 1

        ' This closing row is appended unconditionally as a new row. It pairs TOTAL AKTIVA with
        ' TOTAL PASIVA, and the two totals are summed separately, so any difference between them
        ' shows on this line.
        Execute("Insert Into Neraca(Kode_Perusahaan,kode_account_kiri,keterangan_kiri,jumlah_kiri,kode_account_kanan,keterangan_kanan,jumlah_kanan,userid) values('" & KodePerusahaan & "','TOTAL','TOTAL AKTIVA'," & Ubah(TotalAktiva) & ",'TOTAL','TOTAL PASIVA'," & Ubah(TotalPasiva) & ",'" & UserID & "')", False)

        ' Rows are read back ordered by nourut, the same order the right-column cursor relied on.
        ' If no rows come back, the report is skipped, but the connection is still closed at
        ' Lewat.
        Using MyDtSet As DataSet = Binding("Select * from Neraca where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "' order by nourut", False)
            With MyDtSet.Tables("MyTable")
                If .Rows.Count = 0 Then
                    GoTo Lewat
                End If
                Dim rpt As New Neraca_Rpt
                With Print_Form
                    ' The report gets the filled DataSet, the logon details, and a selection
                    ' formula on company and user, limiting the printed lines to this user's
                    ' build.
                    rpt.SetDataSource(MyDtSet)
                    rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    rpt.RecordSelectionFormula = "{Neraca.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Neraca.UserID} = '" & UserID & "'"

                    ' Non-combined entries need text after "|" in the combo, because Pisah(1) is
                    ' read for the title. The title shows only the end date Tgl2, as day,
                    ' abbreviated month and four-digit year.
                    If CmbProyek.SelectedIndex = 0 Then
                        rpt.SummaryInfo.ReportTitle = "Proyek : Gabungan" & vbCr & "Periode : " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    Else
                        rpt.SummaryInfo.ReportTitle = "Proyek : " & Pisah(1).Trim & vbCr & "Periode : " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    End If
                    .Text = "Neraca"
                    ' The viewer on Print_Form gets the report with its group tree hidden, then
                    ' the form is refreshed and shown.
                    .CrystalReportViewer1.ReportSource = rpt
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End With
        End Using
Lewat:
        ' This point is reached both after the report is shown and when no rows were found. It
        ' closes the connection opened for the build and returns the user to the first tab.
        Call CloseConn()
        Me.TabControl1.SelectedIndex = 0
        CmbAL.Focus()
        ' Print_Form takes focus last, so the report window ends up in front of this form.
        Print_Form.Focus()
    End Sub

End Class
