Imports System.Data.SqlClient

''' <summary>
''' Form for entering, editing, deleting and printing a journal voucher. The header holds the
''' transaction type (CmbJT), the counterpart account for cash and bank types (CmbKodeAcc), the
''' voucher code, project, date and description. Detail lines are built one at a time and collected
''' in LJurnal. BtnSimpan.Text doubles as the mode flag: "&amp;Simpan" means a new voucher and
''' "&amp;Update" means a loaded one, and several handlers branch on it. OldKV and RefNo carry the
''' loaded voucher's identity from TxtKodeVoucher_Leave through to the save.
''' </summary>
Public Class Jurnal_New
    ''' <summary>
    ''' Shared row variable used by ASK and TxtKodeVoucher_Leave to build LJurnal rows. The
    ''' suggestion-list handlers declare their own local Lv, which hides this one.
    ''' </summary>
    Dim Lv As ListViewItem
    Dim KVOld As String
    ''' <summary>
    ''' Voucher code loaded by TxtKodeVoucher_Leave. On update, the save deletes the rows stored
    ''' under this code before inserting again, and the date handlers compare its period part with
    ''' the chosen date.
    ''' </summary>
    Dim OldKV As String = ""
    ''' <summary>
    ''' ref_no of the loaded voucher, written back unchanged on save. Kosong clears it, so a new
    ''' voucher stores an empty value.
    ''' </summary>
    Dim RefNo As String = ""

    ''' <summary>
    ''' On load, the form is reset to a new-voucher state and focus goes to the transaction type,
    ''' which drives most of the rest of the form.
    ''' </summary>
    Private Sub Jurnal_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both TxtKodeAcc and TxtNamaAcc fill this one suggestion list, so it sits at a fixed spot
        ' whichever box drives it.
        LAccount.Location = New Point(22, 199)
        Kosong()
        CmbJT.Focus()
    End Sub
    ''' <summary>
    ''' Returns the form to an empty new-voucher state. It runs on load, on refresh, after a save,
    ''' delete or print, and when a typed voucher code is not found. It opens and closes its own
    ''' connection only to fill the project list.
    ''' </summary>
    Private Sub Kosong()
        ' Set Width  List
        LJurnal.Columns(0).Width = 77
        LJurnal.Columns(1).Width = 257
        LJurnal.Columns(2).Width = 377
        LJurnal.Columns(3).Width = 80
        LJurnal.Columns(4).Width = 96

        LAccount.Columns(0).Width = 77
        LAccount.Columns(1).Width = 324

        ' Set Default Button
        BtnSimpan.Text = "&Simpan"
        ' Resetting the text to "&Simpan" leaves update mode. This happens before Tgl is
        ' reassigned below, so Tgl_ValueChanged skips its update-mode renumbering.
        BtnSimpan.Enabled = True
        ' Delete and print stay disabled until TxtKodeVoucher_Leave loads an existing voucher.
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
        OldKV = ""
        RefNo = ""

        ' ListView Account di-hide
        LAccount.Visible = False

        ' Set Default Header
        Tgl.Value = GetServerDate()

        ' Item order is relied on everywhere by index. Indices 0 to 3 are the cash and bank types
        ' and 4 is the general journal. The texts of items 0 to 3 are also used as table names in
        ' CmbJT_SelectedIndexChanged, so renaming them changes which table is queried.
        CmbJT.Items.Clear()
        CmbJT.Items.Add("Kas_Masuk")
        CmbJT.Items.Add("Kas_Keluar")
        CmbJT.Items.Add("Bank_Masuk")
        CmbJT.Items.Add("Bank_Keluar")
        CmbJT.Items.Add("Jurnal Umum")

        ' Comboproyek
        OpenConn()
        CmbProyek.Items.Clear()

        ' Projects are limited to the current company. The Using block disposes the reader before
        ' CloseConn runs.
        Using DR As SqlDataReader = Open("select kode_proyek from proyek where kode_perusahaan = '" & KodePerusahaan & "'", False)
            Do While DR.Read()
                CmbProyek.Items.Add(DR!kode_proyek)
            Loop
        End Using

        CmbProyek.Text = xProyek

        ' Level "3" users are held to the default project set just above.
        If UserLevel = "3" Then
            CmbProyek.Enabled = False
        Else
            CmbProyek.Enabled = True
        End If

        CloseConn()

        ' The counterpart account list is emptied here and refilled only when a cash or bank type
        ' is chosen in CmbJT.
        CmbKodeAcc.Items.Clear()
        TxtKodeVoucher.Text = ""
        TxtKet.Text = ""

        ' Set Default Detail
        TxtKodeAcc.Text = ""
        TxtNamaAcc.Text = ""
        TxtKet1.Text = ""
        CmbPosisi.Items.Clear()
        CmbPosisi.Items.Add("Debit")
        CmbPosisi.Items.Add("Kredit")
        ' Amount and totals start at "0". ASK rejects a zero amount, so an untouched amount cannot
        ' be added as a line.
        TxtJlh.Text = "0"
        TxtDebit.Text = "0"
        TxtKredit.Text = "0"
        LJurnal.Items.Clear()
        LAccount.Items.Clear()
        ' Set Last Voucher
        KVOld = ""

        If UserLevel = "1" Then
            Tgl.Enabled = True
        Else
            Tgl.Enabled = True
        End If
    End Sub
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        CmbJT.Focus()
    End Sub
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enter moves forward. For the general journal CmbKodeAcc is disabled, so focus skips straight
    ''' to the header description.
    ''' </summary>
    Private Sub CmbJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJT.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbKodeAcc.Enabled = True Then
                CmbKodeAcc.Focus()
            Else
                TxtKet.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter after choosing the counterpart account moves on to the header description.
    ''' </summary>
    Private Sub CmbKodeAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKodeAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the voucher code moves focus away, which raises TxtKodeVoucher_Leave and loads the
    ''' voucher if it exists.
    ''' </summary>
    Private Sub TxtKodeVoucher_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeVoucher.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves to the detail account code. A typed apostrophe is replaced with an empty
    ''' character so it never reaches the text box.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKodeAcc.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = ""
    End Sub
    ''' <summary>
    ''' The Down arrow moves into the suggestion list so an account can be picked with Enter or a
    ''' double-click.
    ''' </summary>
    Private Sub TxtKodeAcc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeAcc.KeyDown
        If e.KeyCode = Keys.Down Then
            LAccount.Focus()
        End If
    End Sub
    ''' <summary>
    ''' On Enter the code is checked through TxtKodeAcc_Leave. An empty code first sends the user to
    ''' the name box, and the Leave routine then returns at once because the code is empty.
    ''' </summary>
    Private Sub TxtKodeAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKodeAcc.Text.Trim.Length = 0 Then
                TxtNamaAcc.Focus()
            End If
            TxtKodeAcc_Leave(TxtKodeAcc, e)
            LAccount.Visible = False
        End If
        ' Only digits and backspace are let through; every other key, Enter included, is blanked
        ' after it has been handled above.
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If Not e.KeyChar = Chr(8) Then
                e.KeyChar = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks the typed code up in the company's accounts and fills the account name, or clears both
    ''' boxes on failure. Besides the Leave event, it is called directly from the Enter handlers and
    ''' from the suggestion list. It returns early when the list has focus, so pressing Down to
    ''' browse does not check a partial code.
    ''' </summary>
    Private Sub TxtKodeAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeAcc.Leave
        If TxtKodeAcc.Text.Trim.Length = 0 Then Exit Sub
        If LAccount.Focused Then Exit Sub
        ' Kode account yang diinput tidak boleh kepala
        If Microsoft.VisualBasic.Right(TxtKodeAcc.Text, 3) = "000" Then
            MessageBox.Show("Kode account yang diinput tidak boleh kepala account!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKodeAcc.Text = ""
            TxtKodeAcc.Focus()
            Exit Sub
        End If

        OpenConn()
        Dim Dr As SqlDataReader
        ' This is an exact match on the code, with apostrophes doubled for the SQL literal.
        SQL = "select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' and Kode_Account = '" & Replace(TxtKodeAcc.Text, "'", "''") & "'"
        Dr = Open(SQL, False)
        Try
            If Dr.Read Then
                TxtKodeAcc.Text = Dr!kode_account
                TxtNamaAcc.Text = Dr!keterangan
                ' A found account moves the cursor to the line description, the next field ASK
                ' needs.
                TxtKet1.Focus()
            Else
                MessageBox.Show("Kode account tidak ditemukan . . ! !", Judul)
                TxtKodeAcc.Text = ""
                TxtNamaAcc.Text = ""
                TxtKodeAcc.Focus()
            End If
            LAccount.Visible = False
        Finally
            Dr.Dispose()
        End Try
        CloseConn()
    End Sub
    ''' <summary>
    ''' Each keystroke reruns a prefix search and rebuilds the list. Typing "11" lists every code
    ''' starting with 11, except those ending in "000", ordered by code. Clearing the box hides the
    ''' list.
    ''' </summary>
    Private Sub TxtKodeAcc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeAcc.TextChanged
        If TxtKodeAcc.Text.Trim.Length = 0 Then
            LAccount.Visible = False
            Exit Sub
        End If
        LAccount.Visible = True
        OpenConn()
        Dim Lv As New ListViewItem
        LAccount.Items.Clear()
        Dim Dr As SqlDataReader
        ' The typed text is used as a LIKE prefix, so it matches only from the start of the code.
        SQL = "select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' and right(kode_account,3) <> '000' and kode_account like '" & Replace(TxtKodeAcc.Text, "'", "''") & "%' "
        SQL += "order by Kode_account"
        Dr = Open(SQL, False)
        Try
            Do While Dr.Read
                Lv = LAccount.Items.Add(Dr!kode_account)
                Lv.SubItems.Add(Dr!keterangan)
            Loop
        Finally
            Dr.Dispose()
        End Try
        CloseConn()
    End Sub
    ''' <summary>
    ''' The Down arrow from the name box also enters the suggestion list.
    ''' </summary>
    Private Sub TxtNamaAcc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaAcc.KeyDown
        If e.KeyCode = Keys.Down Then
            LAccount.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter runs the code lookup, not a name lookup. If TxtKodeAcc is still empty, the lookup
    ''' returns at once, so the name alone fills nothing and an entry has to be picked from the
    ''' list.
    ''' </summary>
    Private Sub TxtNamaAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKodeAcc_Leave(TxtNamaAcc, e)
            LAccount.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rebuild as the code search, but the name is matched anywhere in keterangan, for example
    ''' "kas" finds any account name containing it.
    ''' </summary>
    Private Sub TxtNamaAcc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaAcc.TextChanged
        If TxtNamaAcc.Text.Trim.Length = 0 Then
            LAccount.Visible = False
            Exit Sub
        End If
        LAccount.Visible = True
        OpenConn()
        Dim Lv As New ListViewItem
        LAccount.Items.Clear()
        Dim Dr As SqlDataReader
        SQL = "select * from accounts where kode_perusahaan = '" & KodePerusahaan & "' and right(kode_account,3) <> '000' and keterangan like '%" & Replace(TxtNamaAcc.Text, "'", "''") & "%' "
        SQL += "order by Kode_account"
        Dr = Open(SQL, False)
        Try
            Do While Dr.Read
                Lv = LAccount.Items.Add(Dr!kode_account)
                Lv.SubItems.Add(Dr!keterangan)
            Loop
        Finally
            Dr.Dispose()
        End Try
        CloseConn()
    End Sub
    ''' <summary>
    ''' Cash and bank types fill CmbKodeAcc from the table named by the chosen item, joined to
    ''' accounts. Items are written as "code | inisial | name", which later code splits on "|" to
    ''' read position 0 for the code and 1 for the inisial. The general journal needs no counterpart
    ''' and gets a voucher number at once. Any type change clears the entered lines.
    ''' </summary>
    Private Sub CmbJT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJT.SelectedIndexChanged
        Select Case CmbJT.SelectedIndex
            Case 0, 1, 2, 3
                CmbKodeAcc.Enabled = True
                OpenConn()
                CmbKodeAcc.Items.Clear()
                SQL = "Select a.*,b.keterangan "
                SQL += "From " & CmbJT.Text & " as a inner join accounts as b on "
                SQL += "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
                ' Level "3" users see only counterpart accounts linked to their userid through
                ' users_accounts. The join and the userid filter are added together.
                If UserLevel = "3" Then
                    SQL += "inner join users_accounts as c on a.kode_perusahaan = c.kode_perusahaan and a.kode_account = c.kode_account "
                End If
                SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' "
                If UserLevel = "3" Then
                    SQL += "and c.userid = '" & UserID & "' "
                End If
                SQL += "order by a.inisial"
                Using Dr As SqlDataReader = Open(SQL, False)
                    Do While Dr.Read
                        CmbKodeAcc.Items.Add(Dr!kode_account & " | " & Dr!inisial & " | " & Dr!keterangan)
                    Loop
                End Using
                CloseConn()
                ' For cash and bank the code stays blank until a counterpart is chosen, because
                ' the number prefix comes from that account's inisial.
                TxtKodeVoucher.Text = ""
            Case Else
                CmbKodeAcc.Enabled = False
                CmbKodeAcc.Items.Clear()
                ' A general journal number is drawn from the date's yyyyMM period and the fixed
                ' prefix "JE01".
                TxtKodeVoucher.Text = GetLastNumber(Format(Tgl.Value, "yyyyMM"), "JE01", KodePerusahaan)
        End Select
        LJurnal.Items.Clear()
    End Sub
    ''' <summary>
    ''' Choosing a counterpart draws a new voucher number using its inisial as prefix and clears the
    ''' lines. It also preselects the position ASK will accept: Kredit for the inflow types (0, 2)
    ''' and Debit for the outflow types (1, 3).
    ''' </summary>
    Private Sub CmbKodeAcc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKodeAcc.SelectedIndexChanged
        xSplit = CmbKodeAcc.Text.Split("|")
        TxtKodeVoucher.Text = GetLastNumber(Format(Tgl.Value, "yyyyMM"), xSplit(1).Trim, KodePerusahaan)
        LJurnal.Items.Clear()
        Select Case CmbJT.SelectedIndex
            Case 0, 2 ' Jurnal Masuk 
                ' Default Detail
                CmbPosisi.SelectedIndex = 1
            Case 1, 3 ' Jurnal Keluar
                ' Default Detail
                CmbPosisi.SelectedIndex = 0
            Case Else
                ' Default Detail
                CmbPosisi.SelectedIndex = -1
        End Select

    End Sub
    ''' <summary>
    ''' Recomputes both totals from LJurnal, reading the position from column 3 and the amount from
    ''' column 4. Any position other than "DEBIT" is added to the credit total. For example, one
    ''' Debit line of 1,000.00 and one Kredit line of 1,000.00 give "1,000.00" in both boxes. It
    ''' must run after every change to LJurnal because the save checks these boxes, not the list.
    ''' </summary>
    Private Sub HitungAll()
        Dim D As Double = 0
        Dim K As Double = 0
        For I As Integer = 0 To LJurnal.Items.Count - 1
            If LJurnal.Items(I).SubItems(3).Text.ToUpper = "DEBIT" Then
                D = D + ChangeDotToNothing1(LJurnal.Items(I).SubItems(4).Text)
            Else
                K = K + ChangeDotToNothing1(LJurnal.Items(I).SubItems(4).Text)
            End If
        Next
        TxtDebit.Text = Format(D, "N2")
        TxtKredit.Text = Format(K, "N2")
    End Sub
    ''' <summary>
    ''' Validates the detail entry and appends it to LJurnal; it is called when Enter is pressed in
    ''' the amount box. Each failed check shows a message, focuses the offending field and leaves
    ''' without adding anything.
    ''' </summary>
    Private Sub ASK()
        If CmbJT.SelectedIndex = -1 Then
            MessageBox.Show("Jenis transaksi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJT.Focus()
            Exit Sub
        End If
        If TxtKodeVoucher.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode voucher harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKodeVoucher.Focus()
            Exit Sub
        End If
        If TxtKodeAcc.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode account harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKodeAcc.Focus()
            Exit Sub
        End If
        If TxtNamaAcc.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama account harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNamaAcc.Focus()
            Exit Sub
        End If
        If TxtKet1.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet1.Focus()
            Exit Sub
        End If
        If CmbPosisi.SelectedIndex = -1 Then
            MessageBox.Show("Posisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbPosisi.Focus()
            Exit Sub
        End If
        If TxtJlh.Text.Trim.Length = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If
        ' Val reads the leading number, so "0", "0.00" and "." all give 0 and are rejected.
        If Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If


        ' Cash and bank lines cannot be added before the counterpart account is chosen.
        If CmbJT.SelectedIndex <> 4 Then
            If CmbKodeAcc.SelectedIndex = -1 Then
                MessageBox.Show("Kode account atas harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbKodeAcc.Focus()
                Exit Sub
            End If
        End If

        ' Counts the dots in the amount because TxtJlh_KeyPress lets any number through. "1.2.3"
        ' has two dots and is refused, while Val alone would quietly read it as 1.2.
        Dim I As Integer = 0
        For II As Integer = 1 To TxtJlh.Text.Trim.Length
            If Mid(TxtJlh.Text, II, 1) = "." Then
                I += 1
            End If
        Next
        If I > 1 Then
            MessageBox.Show("Tanda desimal di jumlah tidak boleh lebih dari 1", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If

        ' Inflow vouchers accept only credit lines and outflow vouchers only debit lines; the
        ' opposite side is written at save time as a single counterpart row. A refused position is
        ' switched to the allowed one before returning.
        Select Case CmbJT.SelectedIndex
            Case 0, 2 ' Jurnal Masuk
                If CmbPosisi.SelectedIndex = 0 Then
                    MessageBox.Show("Jurnal masuk tidak boleh ada nilai debit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbPosisi.SelectedIndex = 1
                    CmbPosisi.Focus()
                    Exit Sub
                End If
            Case 1, 3
                If CmbPosisi.SelectedIndex = 1 Then
                    MessageBox.Show("Jurnal masuk tidak boleh ada nilai kredit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbPosisi.SelectedIndex = 0
                    CmbPosisi.Focus()
                    Exit Sub
                End If
        End Select


        ' Column layout is 0 code, 1 name, 2 description, 3 position, 4 amount. HitungAll,
        ' LJurnal_DoubleClick and the save loops all read these positions.
        Lv = LJurnal.Items.Add(TxtKodeAcc.Text)
        Lv.SubItems.Add(TxtNamaAcc.Text.ToUpper)
        Lv.SubItems.Add(TxtKet1.Text.ToUpper)
        Lv.SubItems.Add(CmbPosisi.Text)

        ' The amount is stored formatted. "1500.5" becomes "1,500.50" under a culture using comma
        ' thousands separators, and the save later converts it back through ChangeDotToNothing1.
        Lv.SubItems.Add(Format(Val(TxtJlh.Text), "N2"))
        HitungAll()

        TxtKodeAcc.Text = ""
        TxtNamaAcc.Text = ""
        TxtKet1.Text = ""
        TxtJlh.Text = "0"
        ' After adding a line the entry fields are cleared. The user chooses between entering
        ' another line and moving to the save button.
        Dim drrr As DialogResult
        drrr = MessageBox.Show("Isi account lain . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If drrr = Windows.Forms.DialogResult.Yes Then
            TxtKodeAcc.Focus()
        Else
            BtnSimpan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the position box moves to the amount.
    ''' </summary>
    Private Sub CmbPosisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPosisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJlh.Focus()
        End If
    End Sub
    Private Sub CmbPosisi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbPosisi.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Enter moves to the position box. A typed apostrophe is blanked, as in the header
    ''' description.
    ''' </summary>
    Private Sub TxtKet1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet1.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbPosisi.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = ""
    End Sub
    ''' <summary>
    ''' Enter adds the line through ASK. Only digits, backspace and "." pass as typed characters.
    ''' </summary>
    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then ASK()
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If Not e.KeyChar = Chr(8) And Not e.KeyChar = Chr(46) Then
                e.KeyChar = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picking a suggestion copies its code and runs the normal lookup. Setting TxtKodeAcc.Text
    ''' fires TextChanged, which requeries and shows the list again, so the list is hidden after the
    ''' assignment.
    ''' </summary>
    Private Sub LAccount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LAccount.DoubleClick
        If LAccount.FocusedItem Is Nothing Then Exit Sub
        Dim kode As String = LAccount.FocusedItem.Text
        TxtKodeAcc.Text = kode
        LAccount.Visible = False
        TxtKodeAcc_Leave(LAccount, e)
    End Sub
    ''' <summary>
    ''' Enter in the suggestion list acts like a double-click.
    ''' </summary>
    Private Sub LAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LAccount.KeyDown
        If e.KeyCode = Keys.Enter Then
            LAccount_DoubleClick(LAccount, e)
        End If
    End Sub
    ''' <summary>
    ''' Saves the voucher. Header checks depend on the type, then the totals are checked against the
    ''' type's rules. In update mode a changed code must not belong to another voucher. After
    ''' confirmation, one transaction removes the old rows (update) or draws a fresh number (new),
    ''' inserts the header and detail rows, and commits only if TidakBalance1 reports no imbalance.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim drrr As DialogResult
        Dim jml As Integer

        If CmbJT.SelectedIndex = -1 Then
            MessageBox.Show("Jenis transaksi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJT.Focus()
            Exit Sub
        End If

        ' Cash and bank require the counterpart account. Only the general journal requires the
        ' voucher code, project and header description here.
        If CmbJT.SelectedIndex <> 4 Then
            If CmbKodeAcc.SelectedIndex = -1 Then
                MessageBox.Show("Kode account atas harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbKodeAcc.Focus()
                Exit Sub
            End If
        Else
            If TxtKodeVoucher.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode voucher harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKodeVoucher.Focus()
                Exit Sub
            End If

            If CmbProyek.SelectedIndex = -1 Then
                MessageBox.Show("Proyek harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbProyek.Focus()
                Exit Sub
            End If

            If TxtKet.Text.Trim.Length = 0 Then
                MessageBox.Show("Keterangan atas harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKet.Focus()
                Exit Sub
            End If
        End If

        Select Case CmbJT.SelectedIndex
            Case 0, 2 ' Jurnal Masuk Bank/Kas Masuk

                ' An inflow voucher may carry no debit lines; its single debit is the counterpart
                ' row written below.
                If ChangeDotToNothing(TxtDebit.Text) > 0 Then
                    MessageBox.Show("Jurnal masuk tidak boleh ada nilai debit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKodeAcc.Focus()
                    Exit Sub
                End If
            Case 1, 3 ' Jurnal Keluar Bank/Kas Keluar
                ' An outflow voucher may carry no credit lines, for the same reason.
                If ChangeDotToNothing(TxtKredit.Text) > 0 Then
                    MessageBox.Show("Jurnal masuk tidak boleh ada nilai kredit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKodeAcc.Focus()
                    Exit Sub
                End If
            ' A general journal must have debits equal to credits, at least one line, and totals
            ' that are not both zero.
            Case 4 ' Jurnal Umum
                If ChangeDotToNothing(TxtDebit.Text) <> ChangeDotToNothing(TxtKredit.Text) Then
                    MessageBox.Show("Jurnal tidak balance . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKodeAcc.Focus()
                    Exit Sub
                End If

                If LJurnal.Items.Count = 0 Then
                    MessageBox.Show("Jurnal umum belum diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKodeAcc.Focus()
                    Exit Sub
                End If

                If ChangeDotToNothing(TxtDebit.Text) <> ChangeDotToNothing(TxtKredit.Text) Then
                    MessageBox.Show("Jurnal umum belum balance . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKodeAcc.Focus()
                    Exit Sub
                End If

                If ChangeDotToNothing(TxtDebit.Text) = 0 And ChangeDotToNothing(TxtKredit.Text) = 0 Then
                    MessageBox.Show("Jurnal umum tidak boleh nol . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKodeAcc.Focus()
                    Exit Sub
                End If
        End Select

        ' In update mode, if the code differs from OldKV (for example after the date moved to
        ' another month), it must not already exist. Otherwise the insert would join rows to
        ' another voucher.
        If BtnSimpan.Text = "&Update" Then
            If TxtKodeVoucher.Text.Trim.ToUpper <> OldKV.Trim.ToUpper Then
                OpenConn()
                Dim DR As SqlDataReader
                DR = Open("select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Replace(TxtKodeVoucher.Text, "'", "''") & "'", False)
                Try
                    If DR.Read Then
                        MessageBox.Show("Kode voucher sudah dipakai . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtKodeVoucher.Focus()
                        ' This early exit closes the reader and connection here because the Exit
                        ' Sub skips the CloseConn after the Finally block.
                        DR.Close()
                        CloseConn()
                        Exit Sub
                    End If
                Finally
                    DR.Dispose()
                End Try
                CloseConn()
            End If
        End If

        drrr = MessageBox.Show("Simpan data voucher . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If drrr = System.Windows.Forms.DialogResult.No Then Exit Sub

        Try
            OpenConnTrans()
            ' Every delete and insert below runs on this transaction. Nothing is committed until
            ' the balance check after the inserts passes.
            Cmd.Transaction = Cn.BeginTransaction
            ' The counterpart code (position 0) is captured once, before any renumbering; it is
            ' read only in the cash and bank branches.
            xSplit2 = CmbKodeAcc.Text.Split("|")
            ' KODE VOUCHER BARU -- MULAI
            If BtnSimpan.Text = "&Update" Then
                ' Update replaces the whole voucher: details and then the header stored under
                ' OldKV are deleted and rewritten under the current code, which is either OldKV or
                ' a new number from the date handlers.
                SQL = "Delete From detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Replace(OldKV, "'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "Delete From Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Replace(OldKV, "'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")
            Else
                ' A new voucher's number is drawn again at save time, with the same prefix rule as
                ' the selection handlers. The number shown earlier is replaced, and the new one is
                ' used for the inserts and the balance check.
                Dim tmpSplit As String
                tmpSplit = ""
                Select Case CmbJT.SelectedIndex
                    Case 0, 1, 2, 3
                        xSplit = CmbKodeAcc.Text.Split("|")
                        tmpSplit = xSplit(1).Trim
                    Case Else
                        tmpSplit = "JE01"
                End Select
                TxtKodeVoucher.Text = GetLastNumber(Format(Tgl.Value, "yyyyMM"), tmpSplit, KodePerusahaan)

            End If

            ' KODE VOUCHER BARU -- SELESAI
            Dim KodeVoucher As String = Replace(TxtKodeVoucher.Text, "'", "''")
            Dim Inisial As String
            Inisial = ""
            If CmbJT.SelectedIndex = 4 Then
                Inisial = ""
            Else
                Inisial = xSplit2(2).Trim
            End If

            ' The header date takes the day from Tgl and the time of day from the current clock.
            ' The description is stored in upper case, and RefNo is carried over from a loaded
            ' voucher.
            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,ref_no,kode_proyek)"
            SQL += "Values('" & KodePerusahaan & "','" & KodeVoucher.ToUpper & "','"
            SQL += Format(Tgl.Value, "yyyy-MM-dd ") & Format(Now(), "HH:mm") & "','"
            SQL += Replace(TxtKet.Text.ToUpper, "'", "''") & "','" & UserID & "','" & RefNo & "','" & Replace(CmbProyek.Text, "'", "''") & "')"
            ExecuteTrans(SQL, False, -1, "")

            ' jml is the page number written to pagenumber. Each page holds 11 detail rows.
            jml = 1 ' halaman

            Select Case CmbJT.SelectedIndex
                ' Inflow: the counterpart row comes first with a debit equal to the credit total,
                ' on page 1. Each line is then written as a credit. Dots are removed from account
                ' codes before storing.
                Case 0, 2 ' Jurnal Masuk
                    'line header
                    SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(xSplit2(0).Trim, ".", "") & "','"
                    SQL += Replace(TxtKet.Text.ToUpper, "'", "''") & "','" & ChangeCommaToDot(ChangeDotToNothing1(TxtKredit.Text)) & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")

                    Dim Lev As Integer
                    Lev = 1
                    For I As Integer = 0 To LJurnal.Items.Count - 1
                        SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                        SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(LJurnal.Items(I).Text, ".", "") & "','"
                        SQL += Replace(LJurnal.Items(I).SubItems(2).Text.ToUpper, "'", "''") & "',0,'" & ChangeCommaToDot(ChangeDotToNothing1(LJurnal.Items(I).SubItems(4).Text)) & "',"
                        SQL += jml & ")"
                        ExecuteTrans(SQL, False, -1, "")

                        Lev += 1
                        If Lev = 11 Then
                            Lev = 0 'PAGINATION
                            jml += 1 ' HALAMAN
                        End If
                    Next I
                Case 1, 3 ' Jurnal Keluar
                    Dim Lev As Integer
                    Lev = 1
                    For I As Integer = 0 To LJurnal.Items.Count - 1
                        SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                        SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(LJurnal.Items(I).Text, ".", "") & "','"
                        SQL += Replace(LJurnal.Items(I).SubItems(2).Text.ToUpper, "'", "''") & "','" & ChangeCommaToDot(ChangeDotToNothing1(LJurnal.Items(I).SubItems(4).Text)) & "',"
                        SQL += "0," & jml & ")"
                        ExecuteTrans(SQL, False, -1, "")

                        Lev += 1
                        If Lev = 11 Then
                            Lev = 0 'PAGINATION
                            jml += 1 ' HALAMAN
                        End If
                    Next I
                    ' Baris pertama
                    SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(xSplit2(0).Trim, ".", "") & "','"
                    SQL += Replace(TxtKet.Text.ToUpper, "'", "''") & "',0,'" & ChangeCommaToDot(ChangeDotToNothing1(TxtDebit.Text)) & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                Case Else ' Jurnal Umum

                    Dim Lev As Integer
                    Lev = 0
                    For I As Integer = 0 To LJurnal.Items.Count - 1
                        If LJurnal.Items(I).SubItems(3).Text.ToUpper = "DEBIT" Then
                            SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                            SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(LJurnal.Items(I).Text, ".", "") & "','"
                            SQL += Replace(LJurnal.Items(I).SubItems(2).Text.ToUpper, "'", "''") & "','" & ChangeCommaToDot(ChangeDotToNothing1(LJurnal.Items(I).SubItems(4).Text)) & "',"
                            SQL += "0," & jml & ")"
                            ExecuteTrans(SQL, False, -1, "")
                        Else
                            SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                            SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(LJurnal.Items(I).Text, ".", "") & "','"
                            SQL += Replace(LJurnal.Items(I).SubItems(2).Text.ToUpper, "'", "''") & "',0,'" & ChangeCommaToDot(ChangeDotToNothing1(LJurnal.Items(I).SubItems(4).Text)) & "'," & jml & ")"
                            ExecuteTrans(SQL, False, -1, "")
                        End If

                        Lev += 1
                        If Lev = 11 Then
                            Lev = 0 'PAGINATION
                            jml += 1 ' HALAMAN
                        End If
                    Next I
            End Select

            ' The balance is checked on the rows just written, still inside the transaction. On
            ' imbalance everything is rolled back and logged, and the form keeps its entries.
            If TidakBalance1(TxtKodeVoucher.Text) = True Then
                Cmd.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) _
                & "Kode voucher " & TxtKodeVoucher.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) _
                & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & "SEGERA HUBUNGI PROGRAMMER . . ! !", _
                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteLog("[!!!] " + sender.ToString + " Kode Voucher : " & TxtKodeVoucher.Text & " TIDAK BALANCE")
                CloseTrans()
                Exit Sub
            End If
            ' Commit only after the balance check. The form is reset further down only on this
            ' success path.
            Cmd.Transaction.Commit()
            CloseTrans()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " + sender.ToString + " " + ex.Message)
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        Kosong()
        CmbJT.Focus()
        Print_Form.Focus()
    End Sub


    ''' <summary>
    ''' Chooses the report by the first two letters of the voucher code: KM or BM, KK or BK, or JE.
    ''' Any other prefix prints nothing. The selection formula drops the counterpart account row
    ''' using the code in CmbKodeAcc, and the title is SayRupiah of the credit total for inflows or
    ''' the debit total otherwise. It relies on the form still holding the loaded voucher, so
    ''' callers must run it before Kosong.
    ''' </summary>
    Private Sub Cetak_Voucher(ByVal KV As String)
        If Microsoft.VisualBasic.Left(KV.ToUpper, 2) = "KM" Or Microsoft.VisualBasic.Left(KV.ToUpper, 2) = "BM" Then
            Dim Kec As Jurnal_Voucher_Jurnal_Masuk
            Kec = New Jurnal_Voucher_Jurnal_Masuk
            With Print_Form
                Kec.SetDataSource(Ds)
                Kec.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                'diterima dari
                Dim DrKet As String = "And not({Detail_Jurnal.Kode_Account} = '" & CmbKodeAcc.Text.Split("|")(0).Trim & "')"
                Kec.RecordSelectionFormula = "{Detail_Jurnal.Kode_Perusahaan} = '" & KodePerusahaan & "' AND {Detail_Jurnal.Kode_Voucher} = '" & KV & "' " & DrKet
                Kec.SummaryInfo.ReportTitle = SayRupiah(ChangeDotToNothing(TxtKredit.Text))
                .CrystalReportViewer1.ReportSource = Kec
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With
        ElseIf Microsoft.VisualBasic.Left(KV.ToUpper, 2) = "KK" Or Microsoft.VisualBasic.Left(KV.ToUpper, 2) = "BK" Then
            Dim Kec As Jurnal_Voucher_Jurnal_Keluar
            Kec = New Jurnal_Voucher_Jurnal_Keluar
            With Print_Form
                Kec.SetDataSource(Ds)
                Kec.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                'diterima dari
                Dim DrKet As String = "And not({Detail_Jurnal.Kode_Account} = '" & CmbKodeAcc.Text.Split("|")(0).Trim & "')"
                Kec.RecordSelectionFormula = "{Detail_Jurnal.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Detail_Jurnal.Kode_Voucher} = '" & KV & "' " & DrKet
                Kec.SummaryInfo.ReportTitle = SayRupiah(ChangeDotToNothing(TxtDebit.Text))
                .CrystalReportViewer1.ReportSource = Kec
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With
        ElseIf Microsoft.VisualBasic.Left(KV.ToUpper, 2) = "JE" Then
            Dim Kec As Jurnal_Voucher_Jurnal_Entry
            Kec = New Jurnal_Voucher_Jurnal_Entry
            With Print_Form
                Kec.SetDataSource(Ds)
                Kec.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                'diterima dari
                Dim DrKet As String = "And not({Detail_Jurnal.Kode_Account} = '" & CmbKodeAcc.Text.Split("|")(0).Trim & "')"
                Kec.RecordSelectionFormula = "{Detail_Jurnal.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Detail_Jurnal.Kode_Voucher} = '" & KV & "' " & DrKet
                Kec.SummaryInfo.ReportTitle = SayRupiah(ChangeDotToNothing(TxtDebit.Text))
                .CrystalReportViewer1.ReportSource = Kec
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With

        End If
    End Sub

    ''' <summary>
    ''' Has two jobs. In update mode it does not reload; it decides the code to keep for the voucher
    ''' already on screen. Otherwise it loads the voucher typed into the box, with its header and
    ''' lines, and switches the form into update mode.
    ''' </summary>
    Public Sub TxtKodeVoucher_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeVoucher.Leave
        If BtnSimpan.Text = "&Update" Then
            If CmbJT.SelectedIndex = -1 Then
                MessageBox.Show("Jenis transaksi harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbJT.Focus()
                TxtKodeVoucher.Text = ""
                Exit Sub
            End If
            If Microsoft.VisualBasic.Left(TxtKodeVoucher.Text, 2) <> "JE" Then
                If CmbKodeAcc.SelectedIndex = -1 Then
                    MessageBox.Show("Kode account atas harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbKodeAcc.Focus()
                    TxtKodeVoucher.Text = ""
                    Exit Sub
                End If
            End If
            ' Characters 5 to 10 of OldKV, the period after the four-character prefix matched at
            ' the CmbKodeAcc search below, are compared with the date's yyyyMM. Same period keeps
            ' OldKV; a different period draws a new number for that month.
            If Not Mid(OldKV, 5, 6) = Format(Tgl.Value, "yyyyMM") Then
                xSplit = CmbKodeAcc.Text.Split("|")
                TxtKodeVoucher.Text = GetLastNumber(Format(Tgl.Value, "yyyyMM"), xSplit(1).Trim, KodePerusahaan)
            Else
                TxtKodeVoucher.Text = OldKV
            End If

            Exit Sub
        End If

        ' An empty code loads nothing. The query joins header, details and account names, ordered
        ' by b.nomor so lines come back in stored order.
        If TxtKodeVoucher.Text.Trim.Length = 0 Then Exit Sub
        Dim DS As DataSet
        OpenConn()

        SQL = "Select a.*,b.*,a.keterangan as HeadKet,b.kode_account as KA,"
        SQL += "b.keterangan as BodyKet, c.keterangan as NamaAcc "
        SQL += "From Jurnal as a inner join Detail_Jurnal as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher "
        SQL += "inner join accounts as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_account = c.kode_account "
        SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_voucher = '" & Replace(TxtKodeVoucher.Text, "'", "''") & "' "
        SQL += "order by b.nomor"
        DS = Binding(SQL, False)
        Try
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    OldKV = .Rows(0)("kode_voucher")
                    ' The date handler is detached while the stored date is set. Otherwise loading
                    ' an older voucher would raise the month authorisation prompt and renumbering.
                    RemoveHandler Tgl.ValueChanged, AddressOf Tgl_ValueChanged
                    Tgl.Value = .Rows(0)("tanggal")
                    AddHandler Tgl.ValueChanged, AddressOf Tgl_ValueChanged
                    RefNo = CekNULL(.Rows(0)("ref_no"))

                    ' The type comes from the code's first two letters, and anything unrecognised
                    ' is treated as a general journal. Setting CmbJT fires its change handler,
                    ' which refills CmbKodeAcc and clears the code box and lines, so those are
                    ' filled after this.
                    Select Case Microsoft.VisualBasic.Left(.Rows(0)("kode_voucher"), 2)
                        Case "KM"
                            CmbJT.SelectedIndex = 0
                        Case "KK"
                            CmbJT.SelectedIndex = 1
                        Case "BM"
                            CmbJT.SelectedIndex = 2
                        Case "BK"
                            CmbJT.SelectedIndex = 3
                        Case Else
                            CmbJT.SelectedIndex = 4
                    End Select

                    CmbProyek.Text = .Rows(0)("kode_proyek")

                    ' The counterpart is found by matching the code's first four characters with
                    ' each item's inisial. Selecting it fires CmbKodeAcc_SelectedIndexChanged,
                    ' which draws a new number, so the stored code is written back right after.
                    For I As Integer = 0 To CmbKodeAcc.Items.Count - 1
                        xSplit = CmbKodeAcc.Items(I).Split("|")
                        If Microsoft.VisualBasic.Left(.Rows(0)("kode_voucher"), 4) = xSplit(1).Trim Then
                            CmbKodeAcc.SelectedIndex = I
                            Exit For
                        End If
                    Next I
                    TxtKodeVoucher.Text = .Rows(0)("kode_voucher")

                    TxtKet.Text = .Rows(0)("headket")
                    LJurnal.Items.Clear()
                    For I As Integer = 0 To .Rows.Count - 1
                        ' The counterpart row is skipped because the save rebuilds it from the
                        ' totals. For a general journal the comparison is with an empty code, so
                        ' no row is skipped.
                        If .Rows(I)("ka") = CmbKodeAcc.Text.Split("|")(0).Trim Then
                            'Line head
                            Continue For
                        End If
                        Lv = LJurnal.Items.Add(.Rows(I)("ka"))
                        Lv.SubItems.Add(.Rows(I)("namaacc"))
                        Lv.SubItems.Add(.Rows(I)("bodyket"))
                        ' A nonzero debit marks the line as Debit; otherwise its credit amount is
                        ' shown as Kredit.
                        If .Rows(I)("debit") <> 0 Then
                            Lv.SubItems.Add("Debit")
                            Lv.SubItems.Add(Format(.Rows(I)("debit"), "N2"))
                        Else
                            Lv.SubItems.Add("Kredit")
                            Lv.SubItems.Add(Format(.Rows(I)("kredit"), "N2"))
                        End If
                    Next I
                    HitungAll()
                    ' Only level "1" can save, delete or print a loaded voucher. Other levels get
                    ' update mode with every button disabled, so the voucher is view-only.
                    If UserLevel = "1" Then
                        BtnSimpan.Text = "&Update"
                        BtnSimpan.Enabled = True
                        BtnHapus.Enabled = True
                        BtnCetak.Enabled = True
                    Else
                        BtnSimpan.Text = "&Update"
                        BtnSimpan.Enabled = False
                        BtnHapus.Enabled = False
                        BtnCetak.Enabled = False
                    End If
                Else
                    ' An unknown code resets the whole form.
                    MessageBox.Show("Kode Voucher tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Kosong()
                    CmbJT.Focus()
                End If
            End With
        Finally
            DS.Dispose()
        End Try
        CloseConn()
    End Sub
    ''' <summary>
    ''' Deleting needs the code and a Grant_Oto authorisation. Details are removed before the header
    ''' within one transaction, and the form is reset whatever the answer.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        If TxtKodeVoucher.Text.Trim.Length = 0 Then Exit Sub
        If Grant_Oto("HAPUS DATA JURNAL", True) = False Then Exit Sub
        Dim UC As String
        ' Comparing the two converted strings works because DialogResult.Yes and MsgBoxResult.Yes
        ' share the value 6.
        UC = CStr(MessageBox.Show("Hapus data jurnal ini . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question))
        If UC = CStr(MsgBoxResult.Yes) Then
            Try
                OpenConnTrans()
                Cmd.Transaction = Cn.BeginTransaction

                SQL = "Delete From detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Replace(TxtKodeVoucher.Text, "'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "Delete From Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Replace(TxtKodeVoucher.Text, "'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                Cmd.Transaction.Commit()

                CloseTrans()
                MessageBox.Show("Data jurnal sudah dihapus . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Catch ex As Exception
                CloseTrans()
                WriteLog("[!!!] " + sender.ToString + " " + ex.Message)
                MessageBox.Show(ex.Message)
            End Try
        End If

        Kosong()
        CmbJT.Focus()
    End Sub
    ''' <summary>
    ''' Printing reads the loaded voucher from the form, so Cetak_Voucher runs before Kosong clears
    ''' it.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If TxtKodeVoucher.Text.Trim.Length = 0 Then Exit Sub
        Dim drrr As DialogResult
        drrr = MessageBox.Show("Cetak voucher . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If drrr = Windows.Forms.DialogResult.Yes Then
            Cetak_Voucher(TxtKodeVoucher.Text)
        End If
        Kosong()
        CmbJT.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Pulls the focused line back into the entry fields for editing and removes it from the list;
    ''' it comes back with Enter in the amount box. Filling the code and name boxes fires their
    ''' searches, which is why the list is hidden afterwards.
    ''' </summary>
    Private Sub LJurnal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJurnal.DoubleClick
        If LJurnal.Items.Count = 0 Then Exit Sub
        TxtKodeAcc.Text = LJurnal.FocusedItem.Text
        TxtNamaAcc.Text = LJurnal.FocusedItem.SubItems(1).Text
        TxtKet1.Text = LJurnal.FocusedItem.SubItems(2).Text
        CmbPosisi.Text = LJurnal.FocusedItem.SubItems(3).Text
        ' The amount is converted from its N2 display form through ChangeDotToNothing before going
        ' back into the amount box.
        TxtJlh.Text = ChangeDotToNothing(LJurnal.FocusedItem.SubItems(4).Text)
        LJurnal.FocusedItem.Remove()
        LAccount.Visible = False
        TxtKet1.Focus()
        HitungAll()
    End Sub
    ''' <summary>
    ''' Gives the number of days in a month. February gives 29 when the year is divisible by 4 and
    ''' 28 otherwise; any month not listed gives 30.
    ''' </summary>
    Function GetLastDay(ByVal Year As Integer, ByVal Month As Integer) As Integer
        Select Case Month
            Case 1, 3, 5, 7, 8, 10, 12
                Return 31
            Case 2
                If Year Mod 4 = 0 Then
                    Return 29
                Else
                    Return 28
                End If
            Case Else
                Return 30
        End Select
    End Function

    ''' <summary>
    ''' Dates before the first or after the last day of the server's current month need Grant_Oto
    ''' authorisation. If it is refused, the date goes back to the server date, which fires this
    ''' handler again inside the month. The checks compare "yyyy-MM-dd" strings, which sort the same
    ''' way as the dates.
    ''' </summary>
    Private Sub Tgl_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tgl.ValueChanged
        Dim T1 As Date = GetServerDate()
        Dim T2 As Date = Tgl.Value
        ' Bulan holds the last day number of the current month, such as 30, not a month. It is
        ' always two digits, so the string comparison below stays valid.
        Dim Bulan As Integer = GetLastDay(Format(T1, "yyyy"), Format(T1, "MM"))
        If Format(T2, "yyyy-MM-dd") < Format(T1, "yyyy-MM-01") Then
            If Grant_Oto("INPUT JURNAL MUNDUR LINTAS BULAN", True) = False Then
                Tgl.Value = T1
                Exit Sub
            End If
        ElseIf Format(T2, "yyyy-MM-dd") > Format(T1, "yyyy-MM-" & Bulan) Then
            If Grant_Oto("INPUT JURNAL MUNDUR LINTAS BULAN", True) = False Then
                Tgl.Value = T1
                Exit Sub
            End If
        End If

        ' In update mode a date change keeps OldKV if the month matches its period. Otherwise it
        ' draws a new number, using the same rule as TxtKodeVoucher_Leave.
        If BtnSimpan.Text = "&Update" Then
            If CmbJT.SelectedIndex = -1 Then
                MessageBox.Show("Jenis transaksi harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbJT.Focus()
                TxtKodeVoucher.Text = ""
                Exit Sub
            End If
            Select Case CmbJT.SelectedIndex
                Case 0, 1, 2, 3
                    If CmbKodeAcc.SelectedIndex = -1 Then
                        MessageBox.Show("Kode account atas harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CmbKodeAcc.Focus()
                        TxtKodeVoucher.Text = ""
                        Exit Sub
                    End If
            End Select
            If Not Mid(OldKV, 5, 6) = Format(Tgl.Value, "yyyyMM") Then
                xSplit = CmbKodeAcc.Text.Split("|")
                TxtKodeVoucher.Text = GetLastNumber(Format(Tgl.Value, "yyyyMM"), xSplit(1).Trim, KodePerusahaan)
            Else
                TxtKodeVoucher.Text = OldKV
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter in the project box moves to the header description.
    ''' </summary>
    Private Sub CmbProyek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbProyek.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub
End Class
