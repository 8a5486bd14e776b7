Partial Public Class Laba_Rugi
    Inherits Form

    ''' <summary>
    ''' Builds the profit-and-loss report. It checks the form, then writes this company's and user's
    ''' rows into the Laba_Rugi table one section at a time, carrying running totals in shared
    ''' fields. Finally it reads the rows back and shows them in Print_Form. Every check that fails
    ''' shows a message, moves focus (and for list checks the tab) to the control to fix, and leaves
    ''' before any row is deleted or written.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        'cek kode proyek
        If CmbProyek.Text.Trim.Length = 0 Then
            ' The test uses the trimmed length, so a project text made only of spaces is rejected
            ' as empty.
            MessageBox.Show("Kode proyek harus diisi . . ! !", "Perhatian")
            CmbProyek.Focus()
            Exit Sub
        End If

        Dim JmlAccount As Boolean

        ' Equal dates pass, so a one-day period is allowed; only a start later than the end is
        ' rejected.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian")
            ' Both pickers go back to today instead of swapping, so the user has to enter the
            ' whole range again.
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        'cek list penjualan
        If LvPenjualan.Items.Count = 0 Then
            MessageBox.Show("Kode account penjualan minimal 1 account . . ", "Perhatian")
            ' Tab indexes used in this method: 0 LvPenjualan, 1 LvPembelian, 2 LvHPP, 3 LvBiaya, 4
            ' LvPendapatan, 5 LvBiayaLain, 6 LvBiayaPajak. If the tabs are reordered, each of
            ' these numbers has to change with them.
            TabControl1.SelectedIndex = 0
            CmbPenjualan.Focus()
            Exit Sub
        End If

        'cek list biaya
        If LvBiaya.Items.Count = 0 Then
            ' The sales, cost, income and other-cost lists are always required. The purchase, HPP
            ' and tax lists are required only when the company flags read below switch those
            ' sections on.
            MessageBox.Show("Kode account biaya minimal 1 account . . ", "Perhatian")
            TabControl1.SelectedIndex = 3
            CmbBiaya.Focus()
            Exit Sub
        End If

        'cek list pendapatan
        If LvPendapatan.Items.Count = 0 Then
            MessageBox.Show("Kode account pendapatan minimal 1 account . . ", "Perhatian")
            TabControl1.SelectedIndex = 4
            CmbPendapatan.Focus()
            Exit Sub
        End If

        'cek list biaya lain
        If LvBiayaLain.Items.Count = 0 Then
            MessageBox.Show("Kode account biaya lain minimal 1 account . . ", "Perhatian")
            TabControl1.SelectedIndex = 5
            CmbBiayaLain.Focus()
            Exit Sub
        End If

        'cek list rekap / detail
        If (RBRekap.Checked = False) And (RBDetail.Checked = False) Then
            ' Failure happens only when neither radio button is checked. The one that is checked
            ' decides rekap or detail for every section after sales.
            MessageBox.Show("Jenis laporan harus diisi salah satu . .", "Perhatian")
            RBRekap.Focus()
            Exit Sub
        End If

        ' This connection serves the company flag query; it is closed and reopened before any
        ' writing starts.
        OpenConn()

        ' All three section switches start at "T". If no company row is found, or a flag is not
        ' "Y", the purchase, HPP and tax sections are skipped and their totals later become 0.
        xLR1 = "T"
        xLR2 = "T"
        xLR3 = "T"

        ' Only the first row returned for the company code is read. Each flag both turns on one
        ' optional section and makes its list mandatory.
        Using myreader3 As SqlClient.SqlDataReader = Open("Select flag_lrpembelian,flag_lrhpp,flag_lrpajak From Perusahaan" & _
                                                        " Where Kode_Perusahaan = '" & KodePerusahaan & "'", False)
            With myreader3
                If .Read Then
                    'Cek pembelian
                    If !flag_lrpembelian = "Y" Then
                        xLR1 = "Y"
                        'cek list pembelian 
                        If LvPembelian.Items.Count = 0 Then
                            MessageBox.Show("Kode account pembelian minimal 1 account . . ", "Perhatian")
                            TabControl1.SelectedIndex = 1
                            CmbPembelian.Focus()
                            ' Exit Sub leaves through End Using, so the reader is disposed. This
                            ' check still runs before the delete, so no rows have been touched
                            ' yet.
                            Exit Sub
                        End If
                    End If

                    'cek hpp
                    If !flag_lrhpp = "Y" Then
                        xLR2 = "Y"
                        'cek list hpp
                        If LvHPP.Items.Count = 0 Then
                            MessageBox.Show("Kode account HPP minimal 1 account . . ", "Perhatian")
                            TabControl1.SelectedIndex = 2
                            CmbHPP.Focus()
                            Exit Sub
                        End If
                    End If

                    'cek biaya pajak
                    If !flag_lrpajak = "Y" Then
                        xLR3 = "Y"
                        'cek list biaya pajak
                        If LvBiayaPajak.Items.Count = 0 Then
                            MessageBox.Show("Kode account biaya pajak minimal 1 account . . ", "Perhatian")
                            TabControl1.SelectedIndex = 6
                            CmbBiayaPajak.Focus()
                            Exit Sub
                        End If

                    End If

                End If
            End With
        End Using

        ' End Using has already disposed the reader, so the write phase below runs on a connection
        ' opened afresh.
        CloseConn()

        ' From here on rows are written. The delete that follows removes only this user's earlier
        ' rows for this company, so each print rebuilds that pair's rows and leaves other users'
        ' rows alone.
        OpenConn()

        '-----------------------------------------------Persiapan Query------------------------------------------------

        'Cek Proyek

        Execute("Delete From Laba_Rugi Where Kode_Perusahaan = '" & KodePerusahaan & "' and UserID = '" & UserID & "'", False)

        ' The project text is split on "|" and only the trimmed first part is used as the code.
        ' For example, "P01 | Main site" gives "P01". Pisah is kept because the report title at
        ' the end reads it again.
        Pisah = CmbProyek.Text.Split("|")
        ' Index 0 is the all-projects entry. It maps to "GABU" instead of a project code, and
        ' later gives the title "Gabungan".
        If CmbProyek.SelectedIndex = 0 Then
            'Select All
            Proyek = "GABU"
        Else
            Proyek = Pisah(0).Trim
        End If

        ' SaldoAkhir is the running subtotal of the section being built. Each section resets it
        ' and copies it into its own total field before the next section reuses it.
        SaldoAkhir = 0
        JmlAccount = True

        '-------------------------------------------------------PENJUALAN---------------------------------

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','JUDUL','PENJUALAN',NULL,'" & UserID & "')", False)

        ' Rows whose kode_account is JUDUL, GRS, SPACE or TOTAL are layout rows, not accounts.
        ' Only TOTAL carries an amount, JUDUL and TOTAL carry a caption in keterangan, and GRS and
        ' SPACE have an empty caption and NULL jumlah.
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        ' Saldo, KodeAwal, Code and Desc are shared by every section's grouping logic. They are
        ' cleared at each section start so a group left over from the previous section can't be
        ' matched.
        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""

        ' Sales rows are always written one per account, so the rekap/detail choice has no effect
        ' on this section.
        For i As Integer = 0 To LvPenjualan.Items.Count - 1

            'Detail
            Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                            Ganti(LvPenjualan.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                            Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KANAN")
            ' Each sales account is fetched with "2" and "KANAN"; the cost sections pass "KIRI",
            ' and rekap grouping passes "1" with a three-character code. The start date goes in
            ' twice: as "Myyyy" (month without a leading zero, then the four-digit year) and as
            ' yyyy-MM-dd beside the end date. The caption is the list's second column,
            ' upper-cased, with single quotes doubled for the SQL literal.
            Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','" & Ganti(LvPenjualan.Items(i).Text) & "','" & LvPenjualan.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                    "','" & Ubah(Saldo) & "','" & UserID & "')", False)

            ' The amount is added to the subtotal after its row is written, so the written rows
            ' and the total stay in step.
            SaldoAkhir += Saldo

        Next

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        ' Penj_Bersih keeps the sales total because SaldoAkhir is reused by the next section.
        Penj_Bersih = SaldoAkhir

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','TOTAL','PENJUALAN BERSIH'," & Ubah(SaldoAkhir) & ",'" & UserID & "')", False)
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','SPACE','',NULL,'" & UserID & "')", False)

        '------------------------------------------------------PEMBELIAN---------------------------------
        If xLR1 = "Y" Then
            ' This block runs only when the company flag set xLR1 to "Y". Otherwise Pembelian is 0
            ' and no purchase rows are written, not even the closing GRS row.
            SaldoAkhir = 0
            JmlAccount = True

            Saldo = 0
            KodeAwal = ""
            Code = ""
            Desc = ""

            For i As Integer = 0 To LvPembelian.Items.Count - 1

                ' Rekap mode collapses accounts by the first three characters of their
                ' Ganti-converted code. For example, with codes starting "510", "510", "520": the
                ' first "510" item fetches the group saldo and writes one row, the second is
                ' skipped, and "520" starts a new row. KodeAwal remembers only the previous group,
                ' so items sharing a prefix must sit next to each other to be counted once.
                If RBRekap.Checked = True Then

                    If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvPembelian.Items(i).Text), 3) Then
                        ' A skipped item adds no row and no amount. DoEvents only lets the form
                        ' process pending messages while the loop runs.
                        Application.DoEvents()
                    Else
                        Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                 Microsoft.VisualBasic.Left(Ganti(LvPembelian.Items(i).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                   Format(Tgl2.Value, "yyyy-MM-dd"), "1", True, "KIRI")

                        KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvPembelian.Items(i).Text), 3)

                        ' The group's row label comes from the first NewArrayList entry whose
                        ' first six characters equal the prefix plus "000". For prefix "510" that
                        ' is an entry starting "510000": Code is those six characters and Desc is
                        ' the text from the tenth character on. If no entry matches, Code and Desc
                        ' keep the previous group's values in this section, or the empty strings
                        ' set at its start.
                        For k As Integer = 0 To NewArrayList.Count - 1
                            If Microsoft.VisualBasic.Left(Ganti(LvPembelian.Items(i).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(k), 6) Then
                                Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(k), 6))
                                Desc = Mid(NewArrayList(k), 10)
                                Exit For
                            End If
                        Next k

                        ' The row amount is the single saldo fetched for the whole prefix, not a
                        ' sum of the list items in the group.
                        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                        KodePerusahaan & "','" & Code & "','" & Desc.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)

                        SaldoAkhir += Saldo

                    End If

                Else
                    'Detail
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                    Ganti(LvPembelian.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                    Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")

                    ' Detail mode writes one row per list item, using the item's own code and its
                    ' second-column caption.
                    Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                            KodePerusahaan & "','" & Ganti(LvPembelian.Items(i).Text) & "','" & LvPembelian.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                            "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    SaldoAkhir += Saldo

                End If

            Next

            ' Pembelian holds the purchase total for the gross-profit line below.
            Pembelian = SaldoAkhir

            Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)
        Else
            ' A disabled purchase section still has to zero Pembelian, because the subtraction
            ' below always uses it.
            Pembelian = 0
        End If


        '----------------------------------------------HPP------------------------------------------------
        If xLR2 = "Y" Then
            ' The HPP section repeats the purchase logic: the same prefix grouping, NewArrayList
            ' lookup and "KIRI" argument, switched on by xLR2.
            SaldoAkhir = 0
            JmlAccount = True

            Saldo = 0
            KodeAwal = ""
            Code = ""
            Desc = ""

            For i As Integer = 0 To LvHPP.Items.Count - 1

                If RBRekap.Checked = True Then

                    If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvHPP.Items(i).Text), 3) Then
                        Application.DoEvents()
                    Else
                        Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                 Microsoft.VisualBasic.Left(Ganti(LvHPP.Items(i).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                   Format(Tgl2.Value, "yyyy-MM-dd"), "1", True, "KIRI")


                        KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvHPP.Items(i).Text), 3)

                        For k As Integer = 0 To NewArrayList.Count - 1
                            If Microsoft.VisualBasic.Left(Ganti(LvHPP.Items(i).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(k), 6) Then
                                Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(k), 6))
                                Desc = Mid(NewArrayList(k), 10)
                                Exit For
                            End If
                        Next k

                        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                        KodePerusahaan & "','" & Code & "','" & Desc.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                        SaldoAkhir += Saldo
                    End If
                Else
                    'Detail
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                    Ganti(LvHPP.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                    Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")

                    Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                            KodePerusahaan & "','" & Ganti(LvHPP.Items(i).Text) & "','" & LvHPP.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                            "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    SaldoAkhir += Saldo

                End If
            Next

            HPP = SaldoAkhir
            Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        Else
            ' HPP is zeroed here for the same reason Pembelian is, so the subtraction never uses a
            ' stale value.
            HPP = 0
        End If

        ' Worked case: sales 1000, purchases 300 and HPP 200 give 1000 - 300 - 200 = 500. A
        ' switched-off section subtracts 0.
        LRKotor = Penj_Bersih - Pembelian - HPP


        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','TOTAL','LABA/RUGI KOTOR'," & Ubah(LRKotor) & ",'" & UserID & "')", False)
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
        KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
        KodePerusahaan & "','SPACE','',NULL,'" & UserID & "')", False)

        '------------------------------------------------BIAYA OPERASIONAL-----------------------------------------------------
        SaldoAkhir = 0
        JmlAccount = True
        ' Only sales and operating costs get a JUDUL heading. The other-income, other-cost and tax
        ' blocks start without one.
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
        KodePerusahaan & "','JUDUL','BIAYA OPERASIONAL',NULL,'" & UserID & "')", False)

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""

        ' Operating costs are always built, using the same rekap or detail branches as purchases.
        For i As Integer = 0 To LvBiaya.Items.Count - 1
            If RBRekap.Checked = True Then

                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBiaya.Items(i).Text), 3) Then
                    Application.DoEvents()
                Else
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                             Microsoft.VisualBasic.Left(Ganti(LvBiaya.Items(i).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                               Format(Tgl2.Value, "yyyy-MM-dd"), "1", True, "KIRI")

                    KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBiaya.Items(i).Text), 3)

                    For k As Integer = 0 To NewArrayList.Count - 1
                        If Microsoft.VisualBasic.Left(Ganti(LvBiaya.Items(i).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(k), 6) Then
                            Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(k), 6))
                            Desc = Mid(NewArrayList(k), 10)
                            Exit For
                        End If
                    Next k

                    Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','" & Code & "','" & Desc.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    SaldoAkhir += Saldo
                End If
            Else
                'Detail
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                Ganti(LvBiaya.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")

                Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                        KodePerusahaan & "','" & Ganti(LvBiaya.Items(i).Text) & "','" & LvBiaya.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                        "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                SaldoAkhir += Saldo
            End If

        Next
        ' SaldoAkhir still holds the operating-cost total here. The TOTAL BIAYA OPERASIONAL row
        ' below prints that same value before the next section resets it.
        LRUsaha = LRKotor - SaldoAkhir

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','TOTAL','TOTAL BIAYA OPERASIONAL'," & Ubah(SaldoAkhir) & ",'" & UserID & "')", False)

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','SPACE','',NULL,'" & UserID & "')", False)

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','TOTAL','LABA/RUGI USAHA'," & Ubah(LRUsaha) & ",'" & UserID & "')", False)

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','SPACE','',NULL,'" & UserID & "')", False)

        '--------------------------------------------PENDAPATAN DAN BIAYA LAIN----------------------------------
        SaldoAkhir = 0
        JmlAccount = True
        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        ' Other income passes "KANAN", like sales, in both modes; the other-cost loop after it
        ' passes "KIRI".
        For i As Integer = 0 To LvPendapatan.Items.Count - 1
            If RBRekap.Checked = True Then

                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvPendapatan.Items(i).Text), 3) Then
                    Application.DoEvents()
                Else
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                             Microsoft.VisualBasic.Left(Ganti(LvPendapatan.Items(i).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                               Format(Tgl2.Value, "yyyy-MM-dd"), "1", True, "KANAN")


                    KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvPendapatan.Items(i).Text), 3)

                    For k As Integer = 0 To NewArrayList.Count - 1
                        If Microsoft.VisualBasic.Left(Ganti(LvPendapatan.Items(i).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(k), 6) Then
                            Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(k), 6))
                            Desc = Mid(NewArrayList(k), 10)
                            Exit For
                        End If
                    Next k

                    Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','" & Code & "','" & Desc.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    SaldoAkhir += Saldo
                End If
            Else
                'Detail
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                Ganti(LvPendapatan.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KANAN")

                Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                        KodePerusahaan & "','" & Ganti(LvPendapatan.Items(i).Text) & "','" & LvPendapatan.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                        "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                SaldoAkhir += Saldo
            End If

        Next
        ' Pend_Lain and Biaya_Lain get no TOTAL row of their own. They appear only through the
        ' before-tax result.
        Pend_Lain = SaldoAkhir
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
        KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        SaldoAkhir = 0
        JmlAccount = True
        Saldo = 0
        KodeAwal = ""
        Code = ""
        Desc = ""
        For i As Integer = 0 To LvBiayaLain.Items.Count - 1
            If RBRekap.Checked = True Then

                If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBiayaLain.Items(i).Text), 3) Then
                    Application.DoEvents()
                Else
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                             Microsoft.VisualBasic.Left(Ganti(LvBiayaLain.Items(i).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                               Format(Tgl2.Value, "yyyy-MM-dd"), "1", True, "KIRI")

                    KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBiayaLain.Items(i).Text), 3)

                    For k As Integer = 0 To NewArrayList.Count - 1
                        If Microsoft.VisualBasic.Left(Ganti(LvBiayaLain.Items(i).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(k), 6) Then
                            Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(k), 6))
                            Desc = Mid(NewArrayList(k), 10)
                            Exit For
                        End If
                    Next k

                    Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','" & Code & "','" & Desc.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    SaldoAkhir += Saldo
                End If
            Else
                'Detail
                Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                Ganti(LvBiayaLain.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")

                Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                        KodePerusahaan & "','" & Ganti(LvBiayaLain.Items(i).Text) & "','" & LvBiayaLain.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                        "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                SaldoAkhir += Saldo

            End If

        Next
        Biaya_Lain = SaldoAkhir
        ' Worked case: LRUsaha 500, Pend_Lain 50 and Biaya_Lain 30 give 500 + 50 - 30 = 520.
        LR = LRUsaha + Pend_Lain - Biaya_Lain

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)

        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','TOTAL','LABA/RUGI SEBELUM PAJAK'," & Ubah(LR) & ",'" & UserID & "')", False)


        '----------------------------------------------------------PAJAK---------------------------
        If xLR3 = "Y" Then
            ' The tax block runs only when xLR3 is "Y", and it writes a SPACE row before its
            ' accounts.
            SaldoAkhir = 0
            JmlAccount = True

            Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                    KodePerusahaan & "','SPACE','',NULL,'" & UserID & "')", False)

            Saldo = 0
            KodeAwal = ""
            Code = ""
            Desc = ""

            For i As Integer = 0 To LvBiayaPajak.Items.Count - 1

                If RBRekap.Checked = True Then

                    If KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBiayaPajak.Items(i).Text), 3) Then
                        Application.DoEvents()
                    Else
                        Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                 Microsoft.VisualBasic.Left(Ganti(LvBiayaPajak.Items(i).Text), 3), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                   Format(Tgl2.Value, "yyyy-MM-dd"), "1", True, "KIRI")


                        KodeAwal = Microsoft.VisualBasic.Left(Ganti(LvBiayaPajak.Items(i).Text), 3)

                        For k As Integer = 0 To NewArrayList.Count - 1
                            If Microsoft.VisualBasic.Left(Ganti(LvBiayaPajak.Items(i).Text), 3) & "000" = Microsoft.VisualBasic.Left(NewArrayList(k), 6) Then
                                Code = Ganti(Microsoft.VisualBasic.Left(NewArrayList(k), 6))
                                Desc = Mid(NewArrayList(k), 10)
                                Exit For
                            End If
                        Next k

                        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                        KodePerusahaan & "','" & Code & "','" & Desc.Replace("'", "''") & "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                        SaldoAkhir += Saldo
                    End If
                Else
                    'Detail
                    Saldo = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), _
                                                    Ganti(LvBiayaPajak.Items(i).Text), Format(Tgl1.Value, "yyyy-MM-dd"), _
                                                    Format(Tgl2.Value, "yyyy-MM-dd"), "2", True, "KIRI")

                    Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                            KodePerusahaan & "','" & Ganti(LvBiayaPajak.Items(i).Text) & "','" & LvBiayaPajak.Items(i).SubItems(1).Text.ToUpper.Replace("'", "''") & _
                            "','" & Ubah(Saldo) & "','" & UserID & "')", False)
                    SaldoAkhir += Saldo
                End If
            Next

            Pajak = SaldoAkhir
        Else
            ' With tax switched off, Pajak is 0, so the after-tax line equals the before-tax line.
            Pajak = 0
        End If


        ' Worked case: 520 before tax minus Pajak 120 gives 400. The GRS and after-tax TOTAL rows
        ' are written whether or not tax is enabled.
        LR = LR - Pajak
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
        KodePerusahaan & "','GRS','',NULL,'" & UserID & "')", False)
        Execute("Insert Into Laba_Rugi(Kode_Perusahaan,kode_account,keterangan,jumlah,userid) values('" & _
                KodePerusahaan & "','TOTAL','LABA/RUGI SETELAH PAJAK'," & Ubah(LR) & ",'" & UserID & "')", False)

        Dim RangeQueries1 As String

        '-----------------------------------------------Akhir Persiapan Query------------------------------------------------

        RangeQueries1 = "Select * from laba_rugi where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & _
                       "' order by nourut"
        ' Rows are read back filtered to this company and user and sorted by nourut. The code then
        ' looks for a table named MyTable in the returned set.
        Using Rs1 As DataSet = Binding(RangeQueries1, False)

            ' If there are no rows, no report is shown, but the connection is still closed and
            ' focus reset below.
            If Rs1.Tables("MyTable").Rows.Count <> 0 Then

                Dim rptDoc As New Laba_Rugi_Rpt

                With Print_Form

                    rptDoc.SetDataSource(Rs1)
                    ' The report gets both the filled data set and the database logon.
                    ' RecordSelectionFormula repeats the company and user filter on the report
                    ' side.
                    rptDoc.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    rptDoc.RecordSelectionFormula = "{Laba_Rugi.Kode_Perusahaan} = '" & KodePerusahaan & "' and {laba_rugi.userid} = '" & UserID & "'"

                    If CmbProyek.SelectedIndex = 0 Then
                        'Select All

                        rptDoc.SummaryInfo.ReportTitle = "Proyek : Gabungan" & vbCr & _
                                    "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    Else
                        ' Pisah(0) is the same trimmed project code that was passed as Proyek, so
                        ' the title matches the data.
                        rptDoc.SummaryInfo.ReportTitle = "Proyek : " & Pisah(0).Trim & vbCr & _
                                "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    End If

                    .Text = "Laporan Laba Rugi"
                    .CrystalReportViewer1.ReportSource = rptDoc
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If

        End Using

        ' Closing runs on both paths, with or without rows.
        CloseConn()
        ' The form returns to the first tab and the sales combo for the next run.
        TabControl1.SelectedIndex = 0
        CmbPenjualan.Focus()

        ' Print_Form is focused last so the report window ends up in front after the form's own
        ' focus change.
        Print_Form.Focus()
    End Sub
End Class
