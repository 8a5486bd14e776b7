' Maintains the customer records of the current company (KodePerusahaan) in a Windows Forms
' screen. It fills the category and receivable-account combo boxes, loads one customer into the
' edit fields when its code box is left or a row is double-clicked, and inserts, updates or
' deletes rows of the customers table. The save button's caption doubles as the mode: "&Simpan"
' inserts and any other caption updates. The form field KdCust holds the code read by the last
' successful lookup, and the update's WHERE clause matches on it, so an update depends on a lookup
' having run first. Each database step is wrapped in OpenConn and CloseConn.
Imports System.Data.SqlClient

Public Class Master_Customers
    ''' <summary>
    ''' KAP takes the trimmed account code from CmbAcc just before the SQL is built. KdCust is set
    ''' by a successful lookup and emptied when a lookup finds nothing.
    ''' </summary>
    Dim JCust, KAP, KdCust As String

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' literal of the concatenated
    ''' SQL; for example O'NEIL becomes O''NEIL.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Value.Replace("'", "''")
    End Function

    Private Sub Perusahaan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The 13 widths (indexes 0 to 12) match the 13 cells that BtnCari_Click and BtnDisp_Click
        ' add for each row, so a column added there needs a width here too.
        LvCust.Columns(0).Width = 90
        LvCust.Columns(1).Width = 100
        LvCust.Columns(2).Width = 200
        LvCust.Columns(3).Width = 300
        LvCust.Columns(4).Width = 100
        LvCust.Columns(5).Width = 100
        LvCust.Columns(6).Width = 100
        LvCust.Columns(7).Width = 200
        LvCust.Columns(8).Width = 100
        LvCust.Columns(9).Width = 100
        LvCust.Columns(10).Width = 300
        LvCust.Columns(11).Width = 80
        LvCust.Columns(12).Width = 100
        LvCust.View = View.Details

        ' The chosen text is pasted into the search WHERE clause as a column name, so each entry
        ' must be a real column of customers.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Kode_Customer")
        CmbKolom.Items.Add("Nama")
        CmbKolom.Items.Add("Alamat")
        CmbKolom.Items.Add("Kota")
        CmbKolom.Items.Add("HP")
        CmbKolom.Items.Add("Email")
        CmbKolom.Items.Add("Limit_Kredit")
        CmbKolom.Items.Add("Lama_JT")
        CmbKolom.Items.Add("Kode_Account_Piutang")
        CmbKolom.Items.Add("Blacklist")

        Kosong()
        CmbKat.Focus()
    End Sub
    ''' <summary>
    ''' Resets the form to blank insert mode and reloads both combo boxes from the database on every
    ''' call, so categories or accounts changed elsewhere appear after a clear, save or delete.
    ''' Items are stored as "code | text", and later code splits on "|" and trims element 0 to get
    ''' the code back.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()

        LvCust.Items.Clear()

        CmbKat.Items.Clear()
        Using DRX As SqlDataReader = Open("select * from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "'", False)
            Do Until DRX.Read = False
                CmbKat.Items.Add(DRX("kode_kategori") & " | " & DRX("inisial"))
            Loop
        End Using
        CmbAcc.Items.Clear()
        Using DR As SqlDataReader = Open("Select * From KA_Piutang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_account", False)
            Do Until DR.Read = False
                ' GetAccountName runs for each account row while the reader is still open.
                CmbAcc.Items.Add(DR("kode_account") & " | " & GetAccountName(KodePerusahaan, DR("kode_account")))
            Loop
        End Using
        CloseConn()
        TxtKode.Text = ""
        TxtNama.Text = ""
        TxtAlamat.Text = ""
        TxtKota.Text = ""
        TglLahir.Value = Now.Date
        ' The phone is preset to "62" so the user types only the rest; the save rejects a phone
        ' still at "62" or shorter than 11 characters.
        TxtHP.Text = "62"
        TxtEmail.Text = ""
        TxtLimit.Text = ""
        TxtJT.Text = ""
        ChkBlack.Checked = False
        ' This exact caption is what BtnSimpan_Click tests to choose an insert. Delete stays
        ' disabled until a lookup finds a record.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        CmbKat.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: CmbKat, TxtKode, TxtNama, TxtAlamat, TxtKota,
    ''' TglLahir, TxtHP, TxtEmail, TxtLimit, TxtJT, CmbAcc, ChkBlack, BtnSimpan.
    ''' </summary>
    Private Sub TxtKode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKode.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNama.Focus()
        End If
        ' Only the dash is blocked in the code box; every other key, backspace included, is typed
        ' normally.
        If (e.KeyChar = "-") And e.KeyChar <> Chr(8) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtNama_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtAlamat.Focus()
        End If
    End Sub

    Private Sub TxtAlamat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKota.Focus()
        End If
    End Sub
    Private Sub TglLahir_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglLahir.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtEmail.Focus()
        End If
        ' Only digits 0 to 9, the dash and backspace are kept; any other key, including Enter
        ' after it has moved focus, is blanked.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = "-" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed code for the current company. An empty code leaves the form untouched. On
    ''' a hit it fills every field and switches to update mode; on a miss it clears the fields
    ''' except the code and category and returns to insert mode.
    ''' </summary>
    Private Sub TxtKode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKode.Leave
        If TxtKode.Text.Trim.Length = 0 Then Exit Sub
        Dim i, x As Integer
        OpenConn()
        SQL = "Select * From customers where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & SqlText(TxtKode.Text) & "'"
        Using DR As SqlDataReader = Open(SQL, False)

            If DR.Read Then
                ' The category is matched on the part before "|", ignoring case; if nothing
                ' matches, CmbKat keeps its earlier selection. Choosing it raises
                ' CmbKat_SelectedIndexChanged, which rewrites TxtKode, so the stored code is
                ' written back to TxtKode afterwards.
                For i = 0 To CmbKat.Items.Count - 1
                    Dim S As String = CmbKat.Items(i).ToString
                    xSplit = S.Split("|")
                    If DR("kode_kategori").ToString.ToUpper = xSplit(0).Trim.ToUpper Then
                        CmbKat.SelectedIndex = i
                        Exit For
                    End If
                Next
                TxtKode.Text = DR("kode_customer")
                KdCust = DR("kode_customer")
                TxtNama.Text = DR("Nama")
                TxtAlamat.Text = DR("alamat")
                TxtKota.Text = DR("kota")
                ' A null birth date shows as today's date, which the save turns back into NULL.
                If IsDBNull(DR("tgl_lahir")) Then
                    TglLahir.Value = Now.Date
                Else
                    TglLahir.Value = CDate(DR("tgl_lahir"))
                End If
                TxtHP.Text = DR("HP")
                TxtEmail.Text = DR("email")
                TxtLimit.Text = ChangeDotToNothing(DR("limit_kredit"))
                TxtJT.Text = DR("lama_jt")
                For x = 0 To CmbAcc.Items.Count - 1
                    Dim S As String = CmbAcc.Items(x).ToString
                    xSplit = S.Split("|")
                    ' Unlike the category, the account match is case-sensitive. If the stored
                    ' account finds no item, CmbAcc keeps whatever it had selected.
                    If xSplit(0).Trim = General_Class.CekNULL(DR("kode_account_piutang")) Then
                        CmbAcc.SelectedIndex = x
                        Exit For
                    End If
                Next
                ' The flag counts as blacklisted only when the stored value is "Y"; the save
                ' writes "Y" or "T".
                If General_Class.CekNULL(DR("blacklist")) = "Y" Then
                    ChkBlack.Checked = True
                Else
                    ChkBlack.Checked = False
                End If

                ' Only UserLevel "1" may update or delete. Other users see the record with both
                ' buttons disabled, though the caption still switches to Update.
                If UserLevel = "1" Then
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                Else
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = False
                End If
            Else
                ' KdCust is emptied so a code from an earlier lookup cannot be reused. The search
                ' box TxtValue is cleared too, while CmbKat is left alone so a category chosen
                ' before typing the code stays selected.
                KdCust = ""
                TxtNama.Text = ""
                TxtAlamat.Text = ""
                TglLahir.Value = Now.Date
                TxtKota.Text = ""
                TxtHP.Text = "62"
                TxtEmail.Text = ""
                TxtValue.Text = ""
                TxtLimit.Text = ""
                TxtJT.Text = ""
                CmbAcc.SelectedIndex = -1
                ChkBlack.Checked = False
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, showing a message and focusing
    ''' that field. It then builds an insert or an update according to the button caption, runs it,
    ''' and resets the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim S As String

        If CmbKat.SelectedIndex = -1 Then
            MessageBox.Show("Kode kategori harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbKat.Focus()
            Exit Sub
        End If
        If TxtKode.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKode.Focus()
            Exit Sub
        End If
        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNama.Focus()
            Exit Sub
        End If
        If TxtAlamat.Text.Trim.Length = 0 Then
            MessageBox.Show("Alamat customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtAlamat.Focus()
            Exit Sub
        End If
        If TxtKota.Text.Trim.Length = 0 Then
            MessageBox.Show("Kota customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKota.Focus()
            Exit Sub
        End If
        ' The length includes the "62" and any dashes. For example "6281234567" (10 characters) is
        ' rejected and "62812345678" (11) passes.
        If TxtHP.Text.Trim.Length < 11 Or TxtHP.Text.Trim = "62" Then
            MessageBox.Show("No HP minimal 11 digit dan diawali 62 . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHP.Focus()
            Exit Sub
        End If
        If TxtEmail.Text.Trim.Length = 0 Then
            MessageBox.Show("Email customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtEmail.Focus()
            Exit Sub
        End If
        If TxtLimit.Text.Trim.Length = 0 Then
            MessageBox.Show("Limit kredit customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtLimit.Focus()
            Exit Sub
        End If
        If TxtJT.Text.Trim.Length = 0 Then
            MessageBox.Show("Lama jatuh tempo customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJT.Focus()
            Exit Sub
        End If
        If CmbAcc.SelectedIndex = -1 Then
            MessageBox.Show("Kode account customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAcc.Focus()
            Exit Sub
        End If
        'Check no hp 
        If Not Strings.Left(TxtHP.Text, 2) = "62" Then
            MessageBox.Show("Nomor HP harus diawali angka 62 . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TxtHP.Focus()
            Exit Sub
        End If

        ' Element 0 of each split is the code part of the "code | text" item.
        xSplit = CmbKat.Text.Split("|")
        xSplit2 = CmbAcc.Text.Split("|")
        OpenConn()
        ' A birth date equal to today's date is written as NULL; any other date is written as a
        ' quoted yyyy-MM-dd literal. So a record whose real birth date is today is stored without
        ' one.
        Dim S2 As String = "NULL"
        If Format(TglLahir.Value, "yyyy-MM-dd") <> Format(Now.Date, "yyyy-MM-dd") Then
            S2 = "'" & Format(TglLahir.Value, "yyyy-MM-dd") & "'"
        End If
        KAP = xSplit2(0).Trim
        ' The checkbox becomes "Y" when ticked and "T" otherwise.
        S = IIf(ChkBlack.Checked = True, "Y", "T")

        ' The insert uppercases every text field except lama_jt, sends the limit and due-days
        ' values as quoted strings, and stamps tgl_input with today's date.
        If BtnSimpan.Text = "&Simpan" Then
            SQL = "Insert Into customers(Kode_Perusahaan,Kode_Kategori,Kode_customer,nama,Alamat,kota,Tgl_Lahir,HP,Email,Limit_Kredit,lama_jt,kode_account_piutang,blacklist,tgl_input)" _
                & "Values('" _
                & KodePerusahaan & "','" _
                & SqlText(xSplit(0).Trim.ToUpper) & "','" _
                & SqlText(TxtKode.Text.Trim.ToUpper) & "','" _
                & SqlText(TxtNama.Text.ToUpper) & "','" _
                & SqlText(TxtAlamat.Text.ToUpper) & "','" _
                & SqlText(TxtKota.Text.ToUpper) & "'," _
                & S2 & ",'" _
                & SqlText(TxtHP.Text.ToUpper) & "','" _
                & SqlText(TxtEmail.Text.ToUpper) & "', '" _
                & SqlText(TxtLimit.Text.ToUpper) & "','" _
                & SqlText(TxtJT.Text) & "','" _
                & SqlText(KAP) & "','" _
                & S & "','" _
                & Format(Now.Date, "yyyy-MM-dd") & "')"

        Else
            ' The update leaves tgl_input unchanged. The WHERE uses the code as loaded into
            ' KdCust by the lookup.
            SQL = "Update customers Set " _
                & "kode_kategori = '" & SqlText(xSplit(0).Trim) & "'," _
                & "kode_customer = '" & SqlText(TxtKode.Text.Trim.ToUpper) & "'," _
                & "nama = '" & SqlText(TxtNama.Text.ToUpper) & "'," _
                & "Alamat = '" & SqlText(TxtAlamat.Text.ToUpper) & "'," _
                & "kota = '" & SqlText(TxtKota.Text.ToUpper) & "'," _
                & "tgl_lahir = " & S2 & "," _
                & "hp = '" & SqlText(TxtHP.Text.ToUpper) & "'," _
                & "email = '" & SqlText(TxtEmail.Text.ToUpper) & "'," _
                & "Limit_Kredit = '" & SqlText(TxtLimit.Text.ToUpper) & "'," _
                & "lama_jt = '" & SqlText(TxtJT.Text) & "'," _
                & "kode_account_piutang = '" & SqlText(KAP) & "', " _
                & "blacklist = '" & S & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & SqlText(KdCust) & "'"
        End If
        ' After the statement runs, Kosong reloads the combos and returns the form to insert mode,
        ' so each save ends on a blank form.
        Execute(SQL, False)
        CloseConn()
        Kosong()
        CmbKat.Focus()
    End Sub
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' The dialog result is stored in a String and compared with vbYes.
        Dim S As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If S = vbYes Then
            OpenConn()
            xSplit = CmbKat.Text.Split("|")
            ' A row is removed only when the company, the category code in CmbKat and the code
            ' exactly as typed in TxtKode (not trimmed or uppercased) all match. The form is reset
            ' whether or not the user confirmed.
            Execute("Delete From customers where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_kategori = '" & SqlText(xSplit(0).Trim) & "' and kode_customer = '" & SqlText(TxtKode.Text) & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Kosong()
        CmbKat.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs a contains-match search. The column text goes straight into the SQL, and the value is
    ''' wrapped as '%value%'; for example column Kota with value BAN finds any city containing BAN.
    ''' Both boxes must be non-blank, and results are ordered by code, then name.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        LvCust.Items.Clear()
        SQL = "Select * from customers "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & SqlText(TxtValue.Text) & "%' "
        SQL &= "order by kode_customer,nama"
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                Dim i As Integer
                Dim STTR As ListViewItem
                For i = 0 To .Rows.Count - 1
                    ' Each row adds one item plus 12 sub-items in column order. A null tgl_lahir
                    ' shows blank, the limit and due-days values use N0 (digit grouping, no
                    ' decimals), and the account shows as "code - name". This fill is repeated in
                    ' BtnDisp_Click, so both must change together.
                    STTR = LvCust.Items.Add(.Rows(i).Item("kode_kategori"))
                    STTR.SubItems.Add(.Rows(i).Item("kode_customer"))
                    STTR.SubItems.Add(.Rows(i).Item("Nama"))
                    STTR.SubItems.Add(.Rows(i).Item("Alamat"))
                    STTR.SubItems.Add(.Rows(i).Item("kota"))
                    If IsDBNull(.Rows(i).Item("tgl_lahir")) Then
                        STTR.SubItems.Add("")
                    Else
                        STTR.SubItems.Add(Format(.Rows(i).Item("tgl_lahir"), "yyyy-MM-dd"))
                    End If
                    STTR.SubItems.Add(.Rows(i).Item("HP"))
                    STTR.SubItems.Add(.Rows(i).Item("Email"))
                    STTR.SubItems.Add(Format(.Rows(i).Item("Limit_kredit"), "N0"))
                    STTR.SubItems.Add(Format(.Rows(i).Item("lama_jt"), "N0"))
                    STTR.SubItems.Add(General_Class.CekNULL(.Rows(i).Item("kode_account_Piutang")) & " - " & GetAccountName(KodePerusahaan, General_Class.CekNULL(.Rows(i).Item("kode_account_piutang"))))
                    STTR.SubItems.Add(General_Class.CekNULL(.Rows(i).Item("blacklist")))
                    STTR.SubItems.Add(General_Class.CekZERO(.Rows(i).Item("saldo")))
                Next
            End With
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the search box runs the search directly, so no separate click is needed.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub Lv1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvCust.DoubleClick
        ' An empty list is skipped. Otherwise the code in column 1 of the focused row is copied
        ' and the same lookup as leaving the code box is run.
        If LvCust.Items.Count = 0 Then Exit Sub
        TxtKode.Text = LvCust.FocusedItem.SubItems(1).Text.ToUpper
        TxtKode_Leave(LvCust, e)
    End Sub

    Private Sub TxtEmail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtEmail.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtLimit.Focus()
        End If
    End Sub

    Private Sub TxtLimit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtLimit.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJT.Focus()
        End If
        ' The credit limit takes digits and backspace only; unlike the phone, the dash is not
        ' allowed.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    Private Sub CmbAcc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkBlack.Focus()
        End If
    End Sub

    Private Sub CmbKat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKode.Focus()
        End If
    End Sub

    Private Sub CmbKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbKat.SelectedIndexChanged
        ' The code is replaced by GetKodeCustomer called with the first character of the combo
        ' text, that is, the first character of the category code.
        TxtKode.Text = GetKodeCustomer(Strings.Left(CmbKat.Text, 1))
    End Sub

    Private Sub TxtKota_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKota.KeyPress
        If e.KeyChar = Chr(13) Then
            TglLahir.Focus()
        End If
    End Sub

    Private Sub TxtJT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJT.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbAcc.Focus()
        End If
        ' The due-day count takes digits and backspace only.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Lists every customer of the current company with the same columns and order as the search,
    ''' without any filter.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        OpenConn()
        LvCust.Items.Clear()
        SQL = "Select * from customers "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL &= "order by kode_customer,nama"
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                Dim i As Integer
                Dim STTR As ListViewItem
                For i = 0 To .Rows.Count - 1
                    STTR = LvCust.Items.Add(.Rows(i).Item("kode_kategori"))
                    STTR.SubItems.Add(.Rows(i).Item("kode_customer"))
                    STTR.SubItems.Add(.Rows(i).Item("Nama"))
                    STTR.SubItems.Add(.Rows(i).Item("Alamat"))
                    STTR.SubItems.Add(.Rows(i).Item("kota"))
                    If IsDBNull(.Rows(i).Item("tgl_lahir")) Then
                        STTR.SubItems.Add("")
                    Else
                        STTR.SubItems.Add(Format(.Rows(i).Item("tgl_lahir"), "yyyy-MM-dd"))
                    End If
                    STTR.SubItems.Add(.Rows(i).Item("HP"))
                    STTR.SubItems.Add(.Rows(i).Item("Email"))
                    STTR.SubItems.Add(Format(.Rows(i).Item("Limit_kredit"), "N0"))
                    STTR.SubItems.Add(Format(.Rows(i).Item("lama_jt"), "N0"))
                    STTR.SubItems.Add(General_Class.CekNULL(.Rows(i).Item("kode_account_Piutang")) & " - " & GetAccountName(KodePerusahaan, General_Class.CekNULL(.Rows(i).Item("kode_account_piutang"))))
                    STTR.SubItems.Add(General_Class.CekNULL(.Rows(i).Item("blacklist")))
                    STTR.SubItems.Add(General_Class.CekZERO(.Rows(i).Item("saldo")))
                Next
            End With
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter on the checkbox ends the focus chain at the save button.
    ''' </summary>
    Private Sub ChkBlack_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkBlack.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub
End Class
