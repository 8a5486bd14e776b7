' Closes the books for the company in KodePerusahaan over the date range picked in Tgl1 and Tgl2.
' BtnProses_Click does all the work. When Tgl1 falls in December, it first builds a
' retained-profit figure from the account groups listed in the LR_* tables. It then walks every
' account: it reads or creates the opening Saldo row, applies the range's journal debits and
' credits, and stores the result under the closing period key. In December it finally overwrites
' the balance of the account named in lr_ditahan with that profit figure, so the profit pass must
' run before the account loop.
Imports System.Data.SqlClient
Public Class Tutup_Buku
    Dim Pisah() As String
    Dim Pisah1() As String
    Dim Pisah2() As String
    ''' <summary>
    ''' Saldo period key, reused across steps: the opening key while an account is read, then the
    ''' closing yyyyMM key, which the December retained-profit update relies on after the loop.
    ''' </summary>
    Dim Tahun As String
    Dim Proyek As String
    ''' <summary>
    ''' Per-company switches read from Perusahaan; only "Y" lets the purchase (xLR1), HPP (xLR2) and
    ''' tax (xLR3) groups count in the profit figure.
    ''' </summary>
    Dim xLR1 As String
    Dim xLR2 As String
    Dim xLR3 As String
    Dim SaldoPindah As Double

    ''' <summary>
    ''' Puts the cursor on the start date each time the form is activated, so the Enter-key chain
    ''' Tgl1, Tgl2, BtnProses starts from the top.
    ''' </summary>
    Private Sub Tutup_Buku_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Tgl1.Focus()
    End Sub
    Private Sub Tutup_Buku_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        Call Kosong()
    End Sub
    ''' <summary>
    ''' Clears the progress labels and bars; called on load, when the user declines the prompt and
    ''' after every run, whether it succeeds or fails.
    ''' </summary>
    Private Sub Kosong()
        PAccount.Text = ""
        PTransaksi.Text = ""
        PBar1.Value = 0
        PBar2.Value = 0
    End Sub

    ''' <summary>
    ''' Enter on the start date moves focus to the end date instead of being typed into the picker.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnProses.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the closing after a Yes/No confirmation. It uses module-level OpenConn, Binding,
    ''' Execute and SQL, which all share one connection opened here and closed in both the success
    ''' and error paths.
    ''' </summary>
    Private Sub BtnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProses.Click
        Dim i, j As Double
        Dim Pesan As String
        Dim SaldoAwal, SaldoBerjalan, SaldoAkhir As Double
        Dim SaldoHPP, SaldoPembelian, SaldoBarang, SaldoBiaya, SaldoPendapatan, SaldoBiayaLain, SaldoLR, SaldoPajak As Double
        Dim NilaiDetail As Double
        Dim PostD, Sisi As String
        Dim SaldoLRDitahan As Double
        Dim Proses As Boolean
        Dim Saldo As Double
        Dim TglAwal, TglAkhir As String

        Pesan = MessageBox.Show("Anda yakin akan melakukan proses tutup buku . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Pesan = vbNo Then
            Call Kosong()
            BtnProses.Focus()
            Exit Sub
        End If
        ' Declining the prompt leaves before anything is read or written; from here on the totals
        ' start at zero.
        SaldoAwal = 0
        SaldoAkhir = 0
        NilaiDetail = 0
        Sisi = ""
        SaldoBerjalan = 0
        PostD = ""
        'Proses Laba Rugi
        If Format(Tgl1.Value, "MM") = "12" Then
            ' Profit is always measured over the whole calendar year of the end date, e.g. Tgl2 in
            ' 2023 gives 2023-01-01 to 2023-12-31, whatever the exact range picked.
            TglAwal = Format(Tgl2.Value, "yyyy") & "-01-01"
            TglAkhir = Format(Tgl2.Value, "yyyy") & "-12-31"
            System.Windows.Forms.Application.DoEvents()
            PAccount.Text = "Proses Laba Rugi"
            PTransaksi.Text = "Proses Laba Rugi"

            ' Fixed project code passed to every GetSaldoBerjalan call in the profit pass.
            Proyek = "GABU"
            SaldoAkhir = 0
            Proses = True
            OpenConn()

            ' Flags default to "T", so a missing Perusahaan row makes purchases, HPP and tax count
            ' as zero.
            xLR1 = "T"
            xLR2 = "T"
            xLR3 = "T"

            Using RD As SqlDataReader = Open("Select flag_lrpembelian,flag_lrhpp,flag_lrpajak From Perusahaan Where Kode_Perusahaan = '" & KodePerusahaan & "'", False)
                If RD.Read Then
                    If RD.Item("flag_lrpembelian") = "Y" Then xLR1 = "Y"
                    If RD.Item("flag_lrhpp") = "Y" Then xLR2 = "Y"
                    If RD.Item("flag_lrpajak") = "Y" Then xLR3 = "Y"
                End If
            End Using
            'Proses LR Penjualan
            SQL = "Select a.*,b.Keterangan from LR_Penjualan as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            ' Each group's totals are the sum of GetSaldoBerjalan over the listed accounts. Sales
            ' and revenue pass "KANAN"; the other groups pass "KIRI". An empty list gives 0.
            Using DS5 = Binding(SQL, False)
                SaldoBerjalan = 0
                PostD = ""
                For x As Integer = 0 To DS5.Tables("MyTable").Rows.Count - 1
                    ' Period argument is month then year without padding; since this branch only
                    ' runs for December, it is always "12" plus the year, e.g. "122023".
                    SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS5.Tables("MyTable").Rows(x).Item("Kode_Account"), TglAwal, TglAkhir, "2", True, "KANAN")
                    SaldoAkhir = SaldoAkhir + SaldoBerjalan
                Next
            End Using
            SaldoHPP = SaldoAkhir
            'Proses LR Pembelian (Return Pembelian)
            If xLR1 = "Y" Then
                SaldoAkhir = 0
                Proses = True
                SQL = "Select a.*,b.Keterangan from LR_Pembelian as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
                Using DS4 = Binding(SQL, False)
                    SaldoBerjalan = 0
                    PostD = ""
                    For x As Integer = 0 To DS4.Tables("MyTable").Rows.Count - 1
                        SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS4.Tables("MyTable").Rows(x).Item("Kode_account"), TglAwal, TglAkhir, "2", True, "KIRI")
                        SaldoAkhir = SaldoAkhir + SaldoBerjalan
                    Next
                End Using
                SaldoPembelian = SaldoAkhir
            Else
                SaldoPembelian = 0
            End If
            'Proses LR HPP (Pembelian Account Barang/Bahan)
            If xLR2 = "Y" Then
                SaldoAkhir = 0
                Proses = True
                SQL = "Select a.*,b.Keterangan from LR_HPP as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
                Using DS = Binding(SQL, False)
                    SaldoBerjalan = 0
                    PostD = ""
                    For x As Integer = 0 To DS.Tables("MyTable").Rows.Count - 1
                        SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS.Tables("MyTable").Rows(x).Item("Kode_account"), TglAwal, TglAkhir, "2", True, "KIRI")
                        SaldoAkhir = SaldoAkhir + SaldoBerjalan
                    Next
                End Using
                SaldoBarang = SaldoAkhir
            Else
                SaldoBarang = 0
            End If

            ' Gross result chain, e.g. sales 10000, purchase returns 1000, goods 4000 gives 5000.
            SaldoLR = SaldoHPP - SaldoPembelian - SaldoBarang

            'Proses LR Biaya
            SaldoAkhir = 0
            Proses = True
            SQL = "Select a.*,b.Keterangan from LR_Biaya as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            Using DS = Binding(SQL, False)
                SaldoBerjalan = 0
                For x As Integer = 0 To DS.Tables("MyTable").Rows.Count - 1
                    SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS.Tables("MyTable").Rows(x).Item("Kode_account"), TglAwal, TglAkhir, "2", True, "KIRI")
                    SaldoAkhir = SaldoAkhir + SaldoBerjalan
                Next
            End Using
            ' Despite its name, SaldoBiaya holds the result after costs, e.g. 5000 - 2000 = 3000.
            SaldoBiaya = SaldoLR - SaldoAkhir
            'Proses LR Pendapatan
            SaldoAkhir = 0
            Proses = True
            SQL = "Select a.*,b.Keterangan from LR_Pendapatan as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            Using DS = Binding(SQL, False)
                SaldoBerjalan = 0
                For x As Integer = 0 To DS.Tables("MyTable").Rows.Count - 1
                    SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS.Tables("MyTable").Rows(x).Item("Kode_account"), TglAwal, TglAkhir, "2", True, "KANAN")
                    SaldoAkhir = SaldoAkhir + SaldoBerjalan
                Next
            End Using
            SaldoPendapatan = SaldoAkhir

            'Proses LR Biaya Lain Dan Pendapatan Lain
            SaldoAkhir = 0
            Proses = True
            SQL = "Select a.*,b.Keterangan from LR_Biaya_Lain as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
            Using DS = Binding(SQL, False)
                SaldoBerjalan = 0
                For x As Integer = 0 To DS.Tables("MyTable").Rows.Count - 1
                    SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS.Tables("MyTable").Rows(x).Item("Kode_account"), TglAwal, TglAkhir, "2", True, "KIRI")
                    SaldoAkhir = SaldoAkhir + SaldoBerjalan
                Next
            End Using
            SaldoBiayaLain = SaldoAkhir
            ' Continues the chain: 3000 + revenue 500 - other costs 300 = 3200, before tax.
            SaldoLRDitahan = SaldoBiaya + SaldoPendapatan - SaldoBiayaLain

            'Proses LR Pajak
            If xLR3 = "Y" Then
                SaldoAkhir = 0
                Proses = True
                SQL = "Select a.*,b.Keterangan from LR_Pajak as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where b.kode_perusahaan = '" & KodePerusahaan & "'"
                Using DS = Binding(SQL, False)
                    SaldoBerjalan = 0
                    PostD = ""
                    For x As Integer = 0 To DS.Tables("MyTable").Rows.Count - 1
                        SaldoBerjalan = GetSaldoBerjalan(KodePerusahaan, Proyek, Format(Tgl1.Value, "Myyyy"), DS.Tables("MyTable").Rows(x).Item("Kode_account"), TglAwal, TglAkhir, "2", True, "KIRI")
                        SaldoAkhir = SaldoAkhir + SaldoBerjalan
                    Next
                End Using
                SaldoPajak = SaldoAkhir
            Else
                SaldoPajak = 0
            End If

            ' Tax is subtracted last, e.g. 3200 - 700 = 2500. This value is written only in the
            ' December step after the account loop.
            SaldoLRDitahan = SaldoLRDitahan - SaldoPajak
        End If

        'Proses Tutup Buku
        PAccount.Text = ""
        ' Resets the progress display and totals so the closing pass starts clean even after the
        ' profit pass.
        PTransaksi.Text = ""
        PBar1.Value = 0
        PBar2.Value = 0
        SaldoAwal = 0
        SaldoAkhir = 0
        NilaiDetail = 0
        Sisi = ""
        Try
            OpenConn()

            'Proses Detail Account
            SQL = "Select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' "
            SQL = SQL + "order by kode_account"
            ' Accounts are processed in kode_account order. With none, only a message is shown and
            ' no Saldo row is touched.
            Using DS0 = Binding(SQL, False)
                With DS0.Tables("MyTable")
                    If .Rows.Count = 0 Then
                        MessageBox.Show("Tidak ada data di tabel detail account . . ! !", "Perhatian")
                    Else
                        ' PBar1 counts accounts; PBar2 is re-ranged per account for its journal
                        ' lines.
                        PBar1.Minimum = 0
                        PBar1.Maximum = DS0.Tables("MyTable").Rows.Count
                        PBar1.Value = 0

                        For i = 0 To .Rows.Count - 1
                            ' DoEvents lets the labels and bars repaint during the long loop, but
                            ' it also lets other UI events run mid-process.
                            System.Windows.Forms.Application.DoEvents()
                            PBar1.Value = PBar1.Value + 1
                            PAccount.Text = "Proses Account : " & .Rows(i).Item("kode_account") & " | " & .Rows(i).Item("keterangan")

                            ' The opening balance comes from the Saldo row at the key
                            ' GetBulanMinSatu returns for the start date.
                            Tahun = GetBulanMinSatu(Tgl1.Value)
                            SQL = "SELECT Saldo FROM Saldo WHERE kode_perusahaan = '" & KodePerusahaan & "'" &
                                  " and kode_account = '" & .Rows(i).Item("Kode_Account") & "' AND " &
                                  "Tahun = '" & Tahun & "' "
                            Using DSA = Binding(SQL, False)
                                If DSA.Tables("MyTable").Rows.Count <> 0 Then
                                    SaldoAwal = DSA.Tables("MyTable").Rows(0).Item("saldo")
                                Else
                                    ' With no opening row, the balance starts at 0 and a zero row
                                    ' is inserted so that period key exists from now on.
                                    SaldoAwal = 0
                                    SQL = "Insert into saldo (kode_perusahaan,kode_account,tahun,saldo) "
                                    SQL = SQL + "values('" & KodePerusahaan & "','" & .Rows(i).Item("kode_account") & "','" & Tahun & "','" & Ubah(SaldoAwal) & "')"
                                    Execute(SQL, False)
                                End If
                            End Using
                            Saldo = SaldoAwal

                            ' Journal lines for this account run from the start of Tgl1 to
                            ' 23:59:59 of Tgl2, both days included, oldest first.
                            SQL = "Select a.Tanggal,b.* from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher "
                            SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                            SQL = SQL & "b.kode_account = '" & .Rows(i).Item("kode_account") & "' "
                            SQL = SQL + "order by a.tanggal"

                            Using DS1 = Binding(SQL, False)
                                If DS1.Tables("MyTable").Rows.Count <> 0 Then
                                    PBar2.Minimum = 0
                                    PBar2.Maximum = DS1.Tables("MyTable").Rows.Count
                                    PBar2.Value = 0

                                    For j = 0 To DS1.Tables("MyTable").Rows.Count - 1
                                        System.Windows.Forms.Application.DoEvents()

                                        PBar2.Value = PBar2.Value + 1

                                        ' NilaiDetail and Sisi are only for the status label: a
                                        ' line with a zero debit is shown as a credit.
                                        If DS1.Tables("MyTable").Rows(j).Item("debit") = 0 Then
                                            NilaiDetail = DS1.Tables("MyTable").Rows(j).Item("kredit")
                                            Sisi = "Kredit"
                                        Else
                                            NilaiDetail = DS1.Tables("MyTable").Rows(j).Item("debit")
                                            Sisi = "Debit"
                                        End If

                                        ' The account's Posisi picks the sign. For "K", credits
                                        ' add and debits subtract; for any other value the reverse
                                        ' holds. E.g. Posisi "K", opening 1000, a line with debit
                                        ' 200, then one with credit 500 gives 1000 - 200 + 500 =
                                        ' 1300.
                                        If DS0.Tables("MyTable").Rows(i).Item("Posisi") = "K" Then
                                            Saldo = Saldo + DS1.Tables("MyTable").Rows(j).Item("Kredit") - DS1.Tables("MyTable").Rows(j).Item("Debit")
                                        Else
                                            Saldo = Saldo + DS1.Tables("MyTable").Rows(j).Item("Debit") - DS1.Tables("MyTable").Rows(j).Item("Kredit")
                                        End If

                                        PTransaksi.Text = "Proses Tanggal : " & DS1.Tables("MyTable").Rows(j).Item("tanggal") & " | Rp." &
                                                          Format(NilaiDetail, "N0") & " | Sisi : " & Sisi

                                    Next
                                End If
                            End Using

                            ' SaldoAkhir is zeroed after every account, so this is just the
                            ' account's own closing balance, not a running total across accounts.
                            SaldoAkhir = SaldoAkhir + Saldo
                            ' The closing key is year then two-digit month of the start date, e.g.
                            ' 15 March 2024 gives "202403".
                            Tahun = Format(Tgl1.Value, "yyyy") & Format(Tgl1.Value, "MM")

                            ' Upserts the closing balance: update when a row for this account and
                            ' key exists, otherwise insert. A rerun of the same period therefore
                            ' replaces rather than duplicates.
                            SQL = "Select * from saldo "
                            SQL = SQL + "where kode_perusahaan = '" & KodePerusahaan & "' and kode_account = '" & .Rows(i).Item("kode_account") & "' and tahun = '" & Tahun & "'"
                            Using DSA = Binding(SQL, False)
                                If DSA.Tables("MyTable").Rows.Count <> 0 Then
                                    SQL = "Update saldo set saldo = '" & Ubah(SaldoAkhir) & "' "
                                    SQL = SQL + "where kode_perusahaan = '" & KodePerusahaan & "' and kode_account = '" & .Rows(i).Item("kode_account") & "' and tahun = '" & Tahun & "'"
                                Else
                                    SQL = "Insert into saldo (kode_perusahaan,kode_account,tahun,saldo) "
                                    SQL = SQL + "values('" & KodePerusahaan & "','" & .Rows(i).Item("kode_account") & "','" & Tahun & "','" & Ubah(SaldoAkhir) & "')"
                                End If
                                Execute(SQL, False)
                            End Using
                            ' Must reset here, or the next account's closing balance would include
                            ' this one's.
                            SaldoAkhir = 0

                        Next
                        'Yang ditahan
                        If Format(Tgl1.Value, "MM") = "12" Then
                            ' Runs after the loop, so it overwrites the balance the loop just
                            ' stored for the first lr_ditahan account under the December key, e.g.
                            ' "202312". It is an update only: if that Saldo row is missing or
                            ' lr_ditahan is empty, nothing changes.
                            SQL = "select * from lr_ditahan where kode_perusahaan = '" & KodePerusahaan & "'"
                            Using DSC = Binding(SQL, False)
                                If DSC.Tables("MyTable").Rows.Count <> 0 Then
                                    SQL = "Update Saldo Set Saldo = '" & Ubah(SaldoLRDitahan) & "' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "kode_account = '" & DSC.Tables("MyTable").Rows(0).Item("kode_account") & "' and "
                                    SQL = SQL & "tahun = '" & Tahun & "'"
                                    Execute(SQL, False)
                                End If
                            End Using
                        End If

                        ' Success is reported only when at least one account existed. Reaching the
                        ' message does not check how many rows each Execute changed.
                        MessageBox.Show("Proses tutup buku selesai . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                End With
            End Using
            CloseConn()
        Catch ex As Exception
            ' On any exception the connection is closed, the error is logged with the sender's
            ' text and shown to the user. Balances already written for earlier accounts are not
            ' undone here.
            CloseConn()
            WriteLog("[!!!] " & sender.ToString() & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
        ' Runs on every path that gets past the confirmation, clearing the progress display and
        ' returning focus to the start date.
        Call Kosong()
        Tgl1.Focus()
    End Sub

End Class
