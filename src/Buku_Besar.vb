' Builds a general-ledger report for one account over a date range, for all projects or for the
' single project chosen in CmbProyek. The user picks the account by typing a code or a name, which
' fills the LAccount list; Enter, leaving the box or choosing from the list runs TxtKodeAcc_Leave
' to check the code and fill in its name. BtnCetak_Click reads matching rows from vw_buku_besar,
' works out an opening balance, and writes each row with a running balance into Tbl_Buku_Besar
' under the current company and UserID. It then shows a portrait or landscape Crystal report in
' Print_Form.
Imports System.Data.SqlClient
Public Class Buku_Besar

    ''' <summary>
    ''' Opening balance of the report, set in BtnCetak_Click; the same value is written into the
    ''' Saldo column of every inserted row.
    ''' </summary>
    Private SaldoAwal As Double
    Private PisahProyek() As String


    Private Sub Buku_Besar_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, not only the first, so returning to the form always puts the
        ' cursor back on the project box.
        CmbProyek.Focus()
    End Sub

    Private Sub Buku_Besar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim RsProyek As SqlDataReader

        LAccount.Location = New Point(119, 149)
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        LAccount.Items.Clear()
        LAccount.Visible = False

        Call OpenConn()

        'mengisi data proyek
        CmbProyek.Items.Clear()
        ' Index 0 is the "all projects" entry; BtnCetak_Click adds a project filter only when
        ' SelectedIndex is above 0.
        CmbProyek.Items.Add("Gabungan Proyek")

        RsProyek = Open("select kode_proyek from proyek where kode_perusahaan = '" & KodePerusahaan & "' order by kode_proyek", False)
        Using RsProyek
            While RsProyek.Read
                CmbProyek.Items.Add(RsProyek!kode_Proyek)
            End While
        End Using
        ' Selecting index 0 makes the combined view the default, so the project-empty check in
        ' BtnCetak_Click only fails if the user clears the text.
        CmbProyek.SelectedIndex = 0

        CloseConn()

        TxtKodeAcc.Text = ""
        TxtNamaAcc.Text = ""


    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. a'b becomes
    ''' a''b; Convert.ToString turns Nothing or DBNull into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace(Convert.ToString(Value), "'", "''")
    End Function

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves along the input chain: project, first date, second date, account code, then
        ' the print button after a successful lookup.
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKodeAcc.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim PeriodeTrans As String
        Dim DsBuku As DataSet
        Dim RsSaldo As SqlDataReader
        Dim RsTrans As SqlDataReader



        ' Checks run in screen order, and each one stops at the first failure and focuses the
        ' control that needs fixing.
        If CmbProyek.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode proyek harus diisi . . ! !", "Perhatian")
            CmbProyek.Focus()
            Exit Sub
        End If

        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        If TxtKodeAcc.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode account harus diisi . . ! !", "Perhatian")
            TxtKodeAcc.Focus()
            Exit Sub
        End If

        Dim Flag_Saldo As String
        ' "1" means the account appears in one of the LR_ tables; that account's balance then
        ' starts from zero instead of from a stored opening balance.
        Flag_Saldo = Cek_Flag_Saldo(TxtKodeAcc.Text)

        'Cetak report buku besar
        SQL = "Select * from vw_buku_besar "

        'ada Gabungan Proyek/Per Proyek
        SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and "
        ' Tgl2 is padded to 23:59:59 so transactions at any time on the last selected day fall
        ' inside BETWEEN.
        SQL += "'" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and kode_account = '" & SqlText(TxtKodeAcc.Text) & "' "

        If CmbProyek.SelectedIndex > 0 Then
            SQL += "and kode_proyek = '" & SqlText(CmbProyek.Text) & "' "
        End If
        ' Ordering by date and then number fixes the order in which the running balance is
        ' accumulated below.
        SQL += "order by tanggal,nomor"


        Call OpenConn()
        DsBuku = Binding(SQL, False)

        Using DsBuku
            ' With no rows nothing is deleted or inserted, so Tbl_Buku_Besar keeps whatever an
            ' earlier run left for this user.
            If DsBuku.Tables("MyTable").Rows.Count <> 0 Then
                'Menghapus table yang ada sebelum di isi oleh aplikasi ini
                Execute("Delete from Tbl_Buku_Besar where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)

                Dim Balance As Double, I As Integer
                Dim IdTrans As DataRow

                Balance = 0
                If Flag_Saldo = "1" Then
                    SaldoAwal = 0
                    Balance = 0
                Else

                    SaldoAwal = 0
                    ' The stored balance is looked up by the period string that GetBulanMinSatu
                    ' derives from Tgl1, matched against the tahun column; if there is no row the
                    ' opening balance stays 0.
                    PeriodeTrans = GetBulanMinSatu(Tgl1.Value)
                    SQL = "Select saldo from saldo where kode_perusahaan = '" & KodePerusahaan & "' and tahun = "
                    SQL += "'" & PeriodeTrans & "' and kode_account = '" & SqlText(TxtKodeAcc.Text) & "'"

                    RsSaldo = Open(SQL, False)
                    Using RsSaldo
                        If RsSaldo.Read Then
                            SaldoAwal = RsSaldo!saldo
                        Else
                            SaldoAwal = 0
                        End If
                    End Using

                    ' If the range does not start on day 1, transactions from the first of Tgl1's
                    ' month up to just before Tgl1 are added to the stored balance. For example,
                    ' with Tgl1 on the 15th, rows from the 1st 00:00:00 up to but not including
                    ' the 15th 00:00:00 are summed.
                    If Microsoft.VisualBasic.Day(Tgl1.Value) <> "1" Then

                        Dim TglPeriode As String
                        TglPeriode = Format(Tgl1.Value, "yyyy/MM") & "/01 00:00:00"

                        SQL = "select * from vw_buku_besar "
                        SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL += "tanggal >= '" & TglPeriode & "' and tanggal < '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and "
                        SQL += "kode_account = '" & SqlText(TxtKodeAcc.Text) & "' "

                        If CmbProyek.SelectedIndex > 0 Then
                            SQL += "and kode_proyek = '" & SqlText(CmbProyek.Text) & "'"
                        End If


                        SQL += "order by tanggal,nomor"
                        RsTrans = Open(SQL, False)
                        Using RsTrans
                            While RsTrans.Read
                                ' Posisi "D" adds debit and subtracts credit; any other value does
                                ' the reverse. Starting at 1000 on a "D" account, a row with debit
                                ' 200 and credit 50 gives 1150.
                                If RsTrans!posisi = "D" Then
                                    SaldoAwal = SaldoAwal + RsTrans!debit - RsTrans!kredit
                                Else
                                    SaldoAwal = SaldoAwal + RsTrans!kredit - RsTrans!debit
                                End If
                            End While
                        End Using
                    End If

                    ' Balance starts from the opening balance, while SaldoAwal itself stays fixed
                    ' for the insert loop.
                    Balance = SaldoAwal
                End If

                For I = 0 To DsBuku.Tables("MyTable").Rows.Count - 1
                    IdTrans = DsBuku.Tables("MyTable").Rows(I)
                    ' Same sign rule as the opening-balance loop. The result after each row goes
                    ' into the Selisih column, so every row carries the balance up to and
                    ' including itself.
                    If DsBuku.Tables("MyTable").Rows(I)!posisi = "D" Then
                        Balance = Balance + IdTrans("Debit") - IdTrans("Kredit")
                    Else
                        Balance = Balance + IdTrans("Kredit") - IdTrans("Debit")
                    End If



                    SQL = "Insert Into Tbl_Buku_Besar (Kode_Perusahaan,Kode_Voucher,Tanggal,Kode_Account,Perkiraan,Keterangan,"
                    SQL += "Saldo,Debit,Kredit,Selisih,UserID,Nomor) "

                    SQL = SQL & "Values('" & SqlText(IdTrans("Kode_Perusahaan")) & "','" & SqlText(IdTrans("kode_voucher")) & "','"
                    SQL = SQL & Format(IdTrans("Tanggal"), "yyyy-MM-dd HH:mm:ss") & "','"
                    SQL = SQL & SqlText(IdTrans("Kode_Account")) & "','" & SqlText(IdTrans("Nama")) & "','"
                    ' Numbers are turned into text and any comma is swapped for a dot, so a
                    ' culture that writes 1234,5 still produces the SQL literal 1234.5.
                    SQL = SQL & SqlText(IdTrans("Keterangan")) & "'," & Replace(SaldoAwal, ",", ".") & ","

                    SQL += Replace(IdTrans("debit"), ",", ".") & "," & Replace(IdTrans("kredit"), ",", ".") & ","
                    ' UserID and Nomor tie each inserted row to this user's run and to its source
                    ' line.
                    SQL = SQL & Replace(Balance, ",", ".") & ",'" & UserID & "','" & SqlText(IdTrans("nomor")) & "')"

                    Execute(SQL, False)

                Next

                'Membuat laporan buku besar
                Dim CR As Buku_Besar_Potrait
                Dim CR1 As Buku_Besar_Landscape
                ' StyleBB "P" picks the portrait layout and any other value picks landscape; the
                ' two branches differ only in the report class.
                If StyleBB = "P" Then
                    CR = New Buku_Besar_Potrait
                    With Print_Form
                        CR.SetDataSource(DsBuku)
                        CR.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        ' The selection formula limits the report to this company's and this
                        ' user's rows, matching the rows just inserted.
                        CR.RecordSelectionFormula = "{Tbl_Buku_Besar.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Tbl_Buku_Besar.UserID} = '" & UserID & "'"
                        ' The title holds the project text (or the combined entry) and the period,
                        ' split over two lines with vbCr.
                        CR.SummaryInfo.ReportTitle = "Proyek : " & CmbProyek.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")

                        .Text = "Buku Besar"
                        .CrystalReportViewer1.ReportSource = CR
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()

                    End With
                Else
                    CR1 = New Buku_Besar_Landscape
                    With Print_Form
                        CR1.SetDataSource(DsBuku)
                        CR1.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        CR1.RecordSelectionFormula = "{Tbl_Buku_Besar.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Tbl_Buku_Besar.UserID} = '" & UserID & "'"
                        CR1.SummaryInfo.ReportTitle = "Proyek : " & CmbProyek.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")

                        .Text = "Buku Besar"
                        .CrystalReportViewer1.ReportSource = CR1
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()

                    End With
                End If
            Else
                MessageBox.Show("Data jurnal tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
        ' Runs even when no rows were found, so the print window is brought forward whether or not
        ' a new report was loaded.
        Print_Form.Focus()
    End Sub

    Function Cek_Flag_Saldo(ByVal Kode_Account As String) As String
        Dim RsLR As SqlDataReader
        Dim Table_LR() As String
        Dim I As Integer

        Call OpenConn()
        ' Ten tables are checked in order, and the search stops at the first table that has a row
        ' for the account.
        ReDim Table_LR(9)
        Table_LR(0) = "LR_Biaya"
        Table_LR(1) = "LR_Biaya_Lain"
        Table_LR(2) = "LR_Bulan_Ini"
        Table_LR(3) = "LR_Ditahan"
        Table_LR(4) = "LR_HPP"
        Table_LR(5) = "LR_Pajak"
        Table_LR(6) = "LR_Pembelian"
        Table_LR(7) = "LR_Pendapatan"
        Table_LR(8) = "LR_Penjualan"
        Table_LR(9) = "LR_Tahun_Berjalan"
        For I = 0 To 9
            RsLR = Open("Select * from " & Table_LR(I) & " Where Kode_Account = '" & SqlText(Kode_Account) & "'", False)
            Using RsLR
                If RsLR.Read Then
                    Return "1"
                End If
            End Using
        Next

        Return "0"


    End Function

    Private Sub ComboBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbProyek.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Down arrow moves focus into the suggestion list so the user can pick an account with the
    ''' keyboard.
    ''' </summary>
    Private Sub TxtKodeAcc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeAcc.KeyDown
        If e.KeyCode = Keys.Down Then
            LAccount.Focus()
        End If
    End Sub

    Private Sub TxtKodeAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKodeAcc.Text.Trim.Length = 0 Then
                ' With an empty code, Enter moves to the name box instead; the Leave call below
                ' then returns at once because the code is empty.
                TxtNamaAcc.Focus()
            End If

            TxtKodeAcc_Leave(TxtKodeAcc, e)
            LAccount.Visible = False
        End If
        ' Only digits and backspace get through; every other key, including the Enter just
        ' handled, is blanked so it never reaches the text box.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then e.KeyChar = Nothing
    End Sub

    Private Sub TxtKodeAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeAcc.Leave
        Dim Rs As SqlDataReader

        If TxtKodeAcc.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        ' Moving from the text box into the suggestion list must not trigger a lookup, or a
        ' half-typed code would raise "not found" before the user can pick.
        If LAccount.Focused Then Exit Sub

        Call OpenConn()


        ' Level "3" users may only pick accounts linked to them in users_accounts; other users may
        ' pick any company account whose code does not end in "000".
        If UserLevel = "3" Then
            SQL = "select a.* "
            SQL += "from accounts as a inner join users_accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
            SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.Kode_Account = '" & SqlText(TxtKodeAcc.Text) & "' and b.userid = '" & UserID & "' "
            SQL += "order by Kode_account"
        Else
            SQL = "select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' and Kode_Account = '" & SqlText(TxtKodeAcc.Text) & "' and "
            SQL += "not right(kode_account,3) = '000' "


        End If


        Rs = Open(SQL, False)

        With Rs
            Using Rs
                If .Read Then
                    ' Writing the code back fires TextChanged, which reopens the list; the Visible
                    ' = False after this block hides it again.
                    TxtKodeAcc.Text = !kode_account
                    TxtNamaAcc.Text = !keterangan
                    BtnCetak.Focus()
                Else
                    ' An unknown code clears both boxes and sends focus back, so the report button
                    ' can only be reached with a code the query accepted.
                    MessageBox.Show("Kode account tidak ditemukan . . ! !", Judul)
                    TxtKodeAcc.Text = ""
                    TxtNamaAcc.Text = ""
                    TxtKodeAcc.Focus()
                End If
                LAccount.Visible = False
            End Using
        End With
        Call CloseConn()
    End Sub

    Private Sub TxtKodeAcc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeAcc.TextChanged
        Dim Rs As SqlDataReader
        Dim List As New ListViewItem

        ' Each change reruns the query and refills LAccount; an empty box just hides the list.
        If TxtKodeAcc.Text.Trim.Length = 0 Then
            LAccount.Visible = False
            Exit Sub
        Else
            LAccount.Visible = True
        End If


        OpenConn()
        LAccount.Items.Clear()

        If UserLevel = "3" Then
            SQL = "select a.* "
            SQL += "from accounts as a inner join users_accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
            ' For level "3" users the typed text is not part of the query, so every linked account
            ' is listed whatever is typed.
            SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' order by Kode_account"
        Else 'user administrator
            ' Other users see accounts whose code starts with the typed text, e.g. typing 11 lists
            ' 1101 and 1102 but not any code ending in 000.
            SQL = "select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' and kode_account like '" & SqlText(TxtKodeAcc.Text) & "%' and "
            SQL += "not right(kode_account,3) = '000' "
            SQL += "order by Kode_account"


        End If


        Rs = Open(SQL, False)
        Using Rs
            While Rs.Read
                List = LAccount.Items.Add(Rs!kode_account)
                List.SubItems.Add(Rs!keterangan)
            End While
        End Using
        CloseConn()

    End Sub

    Private Sub TxtNamaAcc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaAcc.KeyDown
        If e.KeyCode = Keys.Down Then
            LAccount.Focus()
        End If
    End Sub

    Private Sub TxtNamaAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the name box runs the same lookup as the code box, which works on whatever
            ' code is already in TxtKodeAcc.
            TxtKodeAcc_Leave(TxtNamaAcc, e)
            LAccount.Visible = False
        End If
    End Sub


    Private Sub TxtNamaAcc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaAcc.TextChanged
        Dim Rs As SqlDataReader
        Dim List As New ListViewItem

        If TxtNamaAcc.Text.Trim.Length = 0 Then
            LAccount.Visible = False
            Exit Sub
        Else
            LAccount.Visible = True
        End If

        OpenConn()
        LAccount.Items.Clear()


        If UserLevel = "3" Then
            SQL = "select a.* "
            SQL += "from accounts as a inner join users_accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
            SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' order by Kode_account"
        Else 'user administrator
            ' For non-level-3 users the name may match anywhere in keterangan, because the pattern
            ' has % on both sides.
            SQL = "select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' and keterangan like '%" & SqlText(TxtNamaAcc.Text) & "%' and "
            SQL += "not right(kode_account,3) = '000' "
            SQL += "order by Kode_account"


        End If


        Rs = Open(SQL, False)
        Using Rs
            While Rs.Read
                List = LAccount.Items.Add(Rs!kode_account)
                List.SubItems.Add(Rs!keterangan)
            End While
        End Using


        CloseConn()

    End Sub

    Private Sub LAccount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LAccount.DoubleClick
        Dim KodeAcc As String

        ' Nothing to do when no row has focus, e.g. a double-click on empty space in the list.
        If LAccount.FocusedItem Is Nothing Then Exit Sub

        KodeAcc = LAccount.FocusedItem.Text

        ' Setting the code fires TextChanged, which shows the list again, so it is hidden on the
        ' next line before the lookup runs.
        TxtKodeAcc.Text = KodeAcc

        LAccount.Visible = False

        TxtKodeAcc_Leave(LAccount, e)
    End Sub


    Private Sub LAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LAccount.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on a list row does the same as a double-click, so an account can be chosen
            ' without the mouse.
            LAccount_DoubleClick(LAccount, e)
        End If
    End Sub

End Class
