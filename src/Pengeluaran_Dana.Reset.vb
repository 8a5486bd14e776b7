' Resets the disbursement entry form and fills its lookups from the database for the current
' company in KodePerusahaan. Load and the clear button both go through Kosong, which sets column
' widths, clears inputs and list views, and loads the stock owner, project, debit account and
' cash/bank combo boxes. It also proposes the next transaction code for the transaction date's
' month, and changing that date computes the code again. Database reads sit between OpenConn and
' CloseConn, each reader is disposed before the next opens, and the query text is built in the
' shared SQL field. The Enter key moves focus through the input fields in a fixed order.
Imports System.Management
Imports System.Data.SqlClient

Partial Public Class Pengeluaran_Dana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kosong runs before TxtKdTrans gets focus, so the field already holds the proposed code. The
    ''' tooltip on Lv1 explains status codes 1 to 4, while CmbStatus also offers 5.
    ''' </summary>
    Private Sub Transaksi_Pengeluaran_Dana_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Ket As String
        LvRek.Location = New Point(149, 147)
        Kosong()
        TxtKdTrans.Focus()

        Ket = "1 -> Transaksi Diinput" & vbCr
        Ket = Ket & "2 -> Otorisasi Approval" & vbCr
        Ket = Ket & "3 -> No Referensi Diinput" & vbCr
        Ket = Ket & "4 -> Jurnal Dibuat"
        ToolTip1.SetToolTip(Lv1, Ket)
        ToolTip1.ToolTipTitle = "Status"
        Lbl1.BackColor = Color.Aqua
        Lbl2.BackColor = Color.Chocolate
        Lbl3.BackColor = Color.Orange
        Lbl4.BackColor = Color.Green
        Lbl5.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Kosong puts the form back into a new-entry state and reloads every lookup, so each call
    ''' queries the database again.
    ''' </summary>
    Private Sub Kosong()
        ByPass = False
        Me.Width = 689
        Me.Height = 717

        LvRek.Columns.Item(0).Width = 214
        LvRek.Columns.Item(1).Width = 148
        LvRek.Columns.Item(2).Width = 120
        LvRek.Items.Clear()
        LvRek.Visible = False

        Lv1.Columns.Item(0).Width = 110
        Lv1.Columns.Item(1).Width = 80
        Lv1.Columns.Item(2).Width = 350
        Lv1.Columns.Item(3).Width = 200
        Lv1.Columns.Item(4).Width = 200
        Lv1.Columns.Item(5).Width = 200
        Lv1.Columns.Item(6).Width = 110
        Lv1.Columns.Item(7).Width = 150
        Lv1.Columns.Item(8).Width = 70
        Lv1.Columns.Item(9).Width = 100
        Lv1.Columns.Item(10).Width = 80
        Lv1.Columns.Item(11).Width = 80
        Lv1.Columns.Item(12).Width = 120
        Lv1.Columns.Item(13).Width = 100
        Lv1.Columns.Item(14).Width = 80
        Lv1.Columns.Item(15).Width = 80
        Lv1.Items.Clear()

        LvPP.Columns.Item(0).Width = 85
        LvPP.Columns.Item(1).Width = 75
        LvPP.Columns.Item(2).Width = 75
        LvPP.Columns.Item(3).Width = 122
        LvPP.Items.Clear()

        ' The date comes from the server, so the proposed code uses the server's month. This
        ' assignment can raise TglTrans_ValueChanged, which opens and closes its own connection
        ' before OpenConn below.
        TglTrans.Value = GetServerDate()

        OpenConn()
        CmbSO.Items.Clear()
        ' The combo box is cleared first so repeated resets do not duplicate entries. The default
        ' text xKodeSO is assigned after the list is filled.
        Using DR As SqlDataReader = Open("Select kode_stock_owner From stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner", False)
            Do While DR.Read()
                CmbSO.Items.Add(DR.Item("kode_stock_owner"))
            Loop
        End Using
        CmbSO.Text = xKodeSO

        ' substring(kode_transaksi,4,10) takes characters 4 to 13, so "007/MSV/03/24" matches on
        ' "/MSV/03/24". Descending order returns the highest code in that month.
        SQL = "select top 1 kode_transaksi from pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "substring(kode_transaksi,4,10) = '/MSV/" & Format(TglTrans.Value, "MM/yy") & "' "
        SQL = SQL & "order by kode_transaksi desc"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                ' The same arithmetic appears in TglTrans_ValueChanged. + binds tighter than &, so
                ' the number is incremented before padding. Left gives "007", Val gives 7, and 7 +
                ' 1 = 8. "00" & 8 is "008", and Right keeps three characters. From "012" it gives
                ' "0013" and then "013".
                TxtKdTrans.Text = Microsoft.VisualBasic.Right("00" & Val(Microsoft.VisualBasic.Left(DR.Item("kode_transaksi"), 3)) + 1, 3) & _
                    "/MSV/" & Format(TglTrans.Value, "MM/yy")
            Else
                ' If the month has no code yet, numbering starts at 001.
                TxtKdTrans.Text = "001/MSV/" & Format(TglTrans.Value, "MM/yy")
            End If
        End Using

        CmbProyek.Items.Clear()
        Using DR As SqlDataReader = Open("Select kode_proyek From proyek where kode_perusahaan = '" & KodePerusahaan & "' order by kode_proyek", False)
            Do While DR.Read()
                CmbProyek.Items.Add(DR.Item("kode_proyek"))
            Loop
        End Using
        CmbProyek.Text = xProyek

        TxtKet.Text = ""
        TxtRek.Text = ""

        CmbDebit.Items.Clear()
        ' Accounts whose code ends in "000" are left out of the debit list. Entries use the form
        ' "code | description".
        SQL = "select kode_account,keterangan from accounts where kode_perusahaan = '" & KodePerusahaan & "' and right(kode_account,3) <> '000' order by kode_account"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                CmbDebit.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
            Loop
        End Using

        ' CmbKasBank is cleared only once here, so cash accounts from kas_keluar and then bank
        ' accounts from bank_keluar both end up in the same list. Each is joined to accounts on
        ' company and account code to get its description.
        CmbKasBank.Items.Clear()
        SQL = "select a.kode_account,b.keterangan "
        SQL = SQL & "from kas_keluar as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                CmbKasBank.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
            Loop
        End Using

        SQL = "select a.kode_account,b.keterangan "
        SQL = SQL & "from bank_keluar as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                CmbKasBank.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
            Loop
        End Using
        ' This closes the single connection opened before the stock owner query. All five readers
        ' above ran on it.
        CloseConn()

        TxtJlh.Text = "0"

        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Biaya")
        CmbJenis.Items.Add("Pindah Buku")
        CmbJenis.Items.Add("Supplier")
        CmbJenis.Items.Add("Hutang Usaha")

        CmbStatus.Items.Clear()
        CmbStatus.Items.Add("1 | Transaksi Diinput")
        CmbStatus.Items.Add("2 | Otorisasi Approval")
        CmbStatus.Items.Add("3 | Nomor Referensi Diinput")
        CmbStatus.Items.Add("4 | Jurnal Dibuat")
        CmbStatus.Items.Add("5 | Rejected")
        CmbStatus.SelectedIndex = 0
        ' The status starts at index 0 ("1 | Transaksi Diinput") whether or not the control is
        ' enabled.
        CmbStatus.Enabled = False     'jgn enable, biar diisi kdtrans yg ada

        TxtKdPP.Text = ""
        TxtSupp.Text = ""
        LvPP.Items.Clear()
        GB.Visible = False
        TxtNoService.Text = ""
        TxtNama.Text = ""

        ' These settings return the buttons to new-record mode: the save caption is restored and
        ' delete is disabled until a record is loaded.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False

        ' The search filter defaults to a date range of today to today on the Tanggal column.
        ChkTgl.Checked = True
        Tgl1.Enabled = True
        Tgl2.Enabled = True
        CmbTgl.Items.Clear()
        CmbTgl.Items.Add("Tanggal")
        CmbTgl.Items.Add("Tgl_Otorisasi")
        CmbTgl.SelectedIndex = 0
        Tgl1.Value = Now
        Tgl2.Value = Now

        ' The entries are column names offered for searching, paired with the value in TxtValue.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Transaksi")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Rekening_Tujuan")
        CmbKolom.Items.Add("Acc_Debit")
        CmbKolom.Items.Add("Acc_Kas_Bank")
        CmbKolom.Items.Add("Jumlah")
        CmbKolom.Items.Add("Status")
        CmbKolom.Items.Add("Kode_Otorisasi")
        CmbKolom.Items.Add("ID_Otorisasi")
        CmbKolom.Items.Add("No_Ref")
        CmbKolom.Items.Add("Kode_Voucher")
        CmbKolom.Items.Add("Jenis")
        CmbKolom.Items.Add("Kode_Proyek")
        TxtValue.Text = ""
    End Sub

    ''' <summary>
    ''' The Enter key starts the focus chain here: date, then transaction code, then project.
    ''' </summary>
    Private Sub TglTrans_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TglTrans.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdTrans.Focus()
        End If
    End Sub

    Private Sub TxtKdTrans_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKdTrans.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbProyek.Focus()
        End If
    End Sub


    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdPP.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The Down arrow moves into the LvRek list placed under TxtRek. Enter instead continues to the
    ''' debit account.
    ''' </summary>
    Private Sub TxtRek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRek.KeyDown
        If e.KeyCode = Keys.Down Then
            LvRek.Focus()
        End If
    End Sub

    Private Sub TxtRek_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtRek.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbDebit.Focus()
        End If
    End Sub

    Private Sub CmbDebit_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles CmbDebit.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKasBank.Focus()
        End If
    End Sub

    Private Sub CmbKasBank_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles CmbKasBank.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJlh.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to CmbJenis first. Enter is also outside the allowed characters, so it is
    ''' overwritten afterwards as well.
    ''' </summary>
    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
        ' Only the digits 0 to 9, backspace and the period are kept. Every other key has its
        ' KeyChar overwritten so it is not typed.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Or e.KeyChar = ".") Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' The chain goes through CmbStatus only when that control is enabled. Otherwise it skips to
    ''' TxtNoService.
    ''' </summary>
    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbStatus.Enabled Then
                CmbStatus.Focus()

            Else
                TxtNoService.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The clear button does the same full reset as Load, including the database lookups.
    ''' </summary>
    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtKdTrans.Focus()
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This recomputes the proposed code for the new month, using the same query and increment as
    ''' Kosong. It opens and closes its own connection because it can fire outside Kosong.
    ''' </summary>
    Private Sub TglTrans_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglTrans.ValueChanged
        OpenConn()
        SQL = "select top 1 kode_transaksi from pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "substring(kode_transaksi,4,10) = '/MSV/" & Format(TglTrans.Value, "MM/yy") & "' "
        SQL = SQL & "order by kode_transaksi desc"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                TxtKdTrans.Text = Microsoft.VisualBasic.Right("00" & Val(Microsoft.VisualBasic.Left(DR.Item("kode_transaksi"), 3)) + 1, 3) & _
                    "/MSV/" & Format(TglTrans.Value, "MM/yy")
            Else
                TxtKdTrans.Text = "001/MSV/" & Format(TglTrans.Value, "MM/yy")
            End If
        End Using
        CloseConn()
    End Sub
End Class
