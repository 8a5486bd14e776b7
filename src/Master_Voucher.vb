''' <summary>
''' Maintains voucher programs for the current company (KodePerusahaan): the user enters a program's
''' terms, saves them to the voucher table, then runs the stored procedure sp_Generate_Voucher to
''' create the program's individual codes in voucher_details. TxtKode_Leave loads a program, and is
''' also reached by double-clicking LvVoucher; it sets the form's mode through the BtnSimpan caption
''' ("&amp;Simpan" for a new program, "&amp;Update" for a stored one) and through SudahGenerate, and
''' other handlers read both. TampilDetail lists a program's codes with status totals, and
''' TampilProgram lists programs for searching. GetKodeProgram and TampilDetail use a connection
''' their caller has already opened with OpenConn and later closes with CloseConn.
''' </summary>
Public Class Master_Voucher
    ''' <summary>
    ''' True once the loaded program has at least one voucher_details row, or once Generate has run;
    ''' while True, prefix and count are locked and Generate stays disabled. Kosong and
    ''' TxtKode_Leave reset it.
    ''' </summary>
    Dim SudahGenerate As Boolean

    Private Sub Master_Voucher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The 11 LvVoucher columns match the item text plus the 10 subitems added per row in
        ' TampilProgram.
        LvVoucher.Columns(0).Width = 90
        LvVoucher.Columns(1).Width = 200
        LvVoucher.Columns(2).Width = 90
        LvVoucher.Columns(3).Width = 90
        LvVoucher.Columns(4).Width = 100
        LvVoucher.Columns(5).Width = 100
        LvVoucher.Columns(6).Width = 80
        LvVoucher.Columns(7).Width = 90
        LvVoucher.Columns(8).Width = 90
        LvVoucher.Columns(9).Width = 70
        LvVoucher.Columns(10).Width = 60
        LvVoucher.View = View.Details

        ' The 9 LvDetail columns match the item text plus the 8 subitems added per row in
        ' TampilDetail.
        LvDetail.Columns(0).Width = 120
        LvDetail.Columns(1).Width = 100
        LvDetail.Columns(2).Width = 100
        LvDetail.Columns(3).Width = 180
        LvDetail.Columns(4).Width = 100
        LvDetail.Columns(5).Width = 90
        LvDetail.Columns(6).Width = 90
        LvDetail.Columns(7).Width = 100
        LvDetail.Columns(8).Width = 90
        LvDetail.View = View.Details

        ' BtnCari pastes these items straight into its WHERE clause as column names, so each one
        ' must be a column of the voucher table. CmbKolom gets no default selection here, unlike
        ' CmbKolom2.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Program")
        CmbKolom.Items.Add("Nama_Program")
        CmbKolom.Items.Add("Prefix")
        CmbKolom.Items.Add("Aktif")
        CmbKolom2.Items.Clear()
        CmbKolom2.Items.Add("Nama")
        CmbKolom2.Items.Add("HP")
        CmbKolom2.SelectedIndex = 0

        Call Kosong()
        TxtNama.Focus()
    End Sub

    ''' <summary>
    ''' Returns the form to new-program mode: both lists are cleared, a fresh code is proposed,
    ''' fields are emptied, the caption goes back to "&amp;Simpan", prefix and count are unlocked,
    ''' and Delete and Generate are disabled. TxtMinKlaim starts at "0" while the other numeric
    ''' fields start blank.
    ''' </summary>
    Private Sub Kosong()
        LvVoucher.Items.Clear()
        LvDetail.Items.Clear()
        GroupBox4.Text = "Detail Kode Voucher"
        TxtValue2.Text = ""

        ' GetKodeProgram does not open a connection itself, so one is opened just around the call.
        Call OpenConn()
        TxtKode.Text = GetKodeProgram()
        Call CloseConn()
        TxtNama.Text = ""
        TxtKet.Text = ""
        TxtPrefix.Text = ""
        TxtJumlah.Text = ""
        TxtNilai.Text = ""
        TxtSyarat.Text = ""
        TxtMinKlaim.Text = "0"
        TxtMaksPakai.Text = ""
        TxtMasa.Text = ""
        TglMulai.Value = Now.Date
        TglAkhir.Value = Now.Date
        ChkAktif.Checked = True
        SudahGenerate = False

        TxtPrefix.Enabled = True
        TxtJumlah.Enabled = True
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
        BtnGenerate.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the next free program code as "VC" plus the current year and month (yyMM), followed
    ''' by a three-digit counter. The counter is read from the last three characters of the largest
    ''' existing code with that prefix for this company. For example, if the largest match ends in
    ''' "007", the result ends in "008". If no code matches, MAX returns a single NULL row and the
    ''' counter stays at 1, giving "001".
    ''' </summary>
    Private Function GetKodeProgram() As String
        Dim RS As SqlClient.SqlDataReader
        Dim Prefix As String
        Dim UrutNomor As Integer
        Prefix = "VC" + Format(Now.Date, "yyMM")
        UrutNomor = 1

        SQL = "Select max(kode_program) as kode From voucher " & _
            "where kode_perusahaan = '" & KodePerusahaan & "' and " & _
            "kode_program like '" & Prefix & "%'"

        RS = Open(SQL, False)
        Using RS
            If RS.Read Then
                ' Val turns the three-character tail into a number. Codes are therefore expected
                ' to be the prefix plus a three-digit number.
                If Not IsDBNull(RS("kode")) Then UrutNomor = Val(Microsoft.VisualBasic.Right(RS("kode"), 3)) + 1
            End If
        End Using
        Return (Prefix + Format(UrutNomor, "000"))
    End Function

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        TxtNama.Focus()
    End Sub

    ''' <summary>
    ''' Pressing Enter moves through the fields in this order: Kode, Nama, Ket, Prefix, Jumlah,
    ''' Nilai, MaksPakai, Syarat, MinKlaim, Masa, TglMulai, TglAkhir, ChkAktif, and then the save
    ''' button.
    ''' </summary>
    Private Sub TxtKode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKode.KeyPress
        If e.KeyChar = Chr(13) Then TxtNama.Focus()
    End Sub

    Private Sub TxtNama_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama.KeyPress
        If e.KeyChar = Chr(13) Then TxtKet.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Once codes are generated, Prefix and Jumlah are disabled, so Enter skips straight to
            ' Nilai.
            If TxtPrefix.Enabled Then
                TxtPrefix.Focus()
            Else
                TxtNilai.Focus()
            End If
        End If
    End Sub

    Private Sub TxtPrefix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPrefix.KeyPress
        If e.KeyChar = Chr(13) Then TxtJumlah.Focus()
        ' Only letters, digits and backspace are kept; any other character, including the Enter
        ' just handled, is replaced so it is not typed. Char.IsLetterOrDigit also accepts
        ' non-ASCII letters.
        If Char.IsLetterOrDigit(e.KeyChar) = False Then
            If e.KeyChar <> vbBack Then e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtJumlah_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJumlah.KeyPress
        ' Digits and backspace only, so there is no decimal point or minus sign; Val later reads a
        ' whole non-negative number from the text.
        If e.KeyChar = Chr(13) Then TxtNilai.Focus()
        'ASCII 0-9 adalah 48-57  
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    Private Sub TxtNilai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNilai.KeyPress
        ' Same digit-only filter as TxtJumlah; from here Enter jumps to MaksPakai, not to
        ' TxtSyarat.
        If e.KeyChar = Chr(13) Then TxtMaksPakai.Focus()
        'ASCII 0-9 adalah 48-57  
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    Private Sub TxtSyarat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtSyarat.KeyPress
        If e.KeyChar = Chr(13) Then TxtMinKlaim.Focus()
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    Private Sub TxtMinKlaim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMinKlaim.KeyPress
        If e.KeyChar = Chr(13) Then TxtMasa.Focus()
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    Private Sub TxtMaksPakai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMaksPakai.KeyPress
        If e.KeyChar = Chr(13) Then TxtSyarat.Focus()
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    Private Sub TxtMasa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMasa.KeyPress
        If e.KeyChar = Chr(13) Then TglMulai.Focus()
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    Private Sub TglMulai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglMulai.KeyPress
        If e.KeyChar = Chr(13) Then TglAkhir.Focus()
    End Sub

    Private Sub TglAkhir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglAkhir.KeyPress
        If e.KeyChar = Chr(13) Then ChkAktif.Focus()
    End Sub


    Private Sub ChkAktif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAktif.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Loads the program whose code is in TxtKode. If the program is found, its values fill the
    ''' form and the caption becomes "&amp;Update"; only UserLevel "1" may save or delete, and other
    ''' users get a read-only view. If the program is not found, the fields are cleared but the
    ''' typed code is kept, so it can be saved as a new program. Either way, the voucher_details
    ''' check and TampilDetail then run on the same open connection.
    ''' </summary>
    Private Sub TxtKode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKode.Leave
        'Cari Detail dari kode program yang ditemukan
        Dim Found As Boolean
        Dim RS, RS2 As SqlClient.SqlDataReader

        ' A blank code leaves the form untouched and opens no connection.
        If TxtKode.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        SQL = "Select * From voucher where Kode_Perusahaan = '" & KodePerusahaan & "' and " & _
            "kode_program = '" & TxtKode.Text.Replace("'", "''") & "'"
        RS = Open(SQL, False)
        Using RS
            Found = RS.Read
            If Found Then
                ' Replaces the typed text with the stored value, so the code's letter case follows
                ' the database.
                TxtKode.Text = RS("kode_program")
                TxtNama.Text = General_Class.CekNULL(RS("nama_program"))
                TxtKet.Text = General_Class.CekNULL(RS("keterangan"))
                TxtPrefix.Text = General_Class.CekNULL(RS("prefix"))
                TxtJumlah.Text = General_Class.CekZERO(RS("jumlah_voucher"))
                TxtNilai.Text = General_Class.CekZERO(RS("nilai_diskon"))
                TxtSyarat.Text = General_Class.CekZERO(RS("syarat_spending"))
                TxtMinKlaim.Text = General_Class.CekZERO(RS("min_belanja_klaim"))
                TxtMaksPakai.Text = General_Class.CekZERO(RS("maks_pemakaian"))
                TxtMasa.Text = General_Class.CekZERO(RS("masa_berlaku_hari"))
                If IsDBNull(RS("tgl_mulai")) Then
                    TglMulai.Value = Now.Date
                Else
                    TglMulai.Value = RS("tgl_mulai")
                End If
                If IsDBNull(RS("tgl_akhir")) Then
                    TglAkhir.Value = Now.Date
                Else
                    TglAkhir.Value = RS("tgl_akhir")
                End If
                ' BtnSimpan stores "Y" or "T"; any value other than "Y", including NULL, unchecks
                ' the box.
                If General_Class.CekNULL(RS("aktif")) = "Y" Then
                    ChkAktif.Checked = True
                Else
                    ChkAktif.Checked = False
                End If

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
                TxtNama.Text = ""
                TxtKet.Text = ""
                TxtPrefix.Text = ""
                TxtJumlah.Text = ""
                TxtNilai.Text = ""
                TxtSyarat.Text = ""
                TxtMinKlaim.Text = "0"
                TxtMaksPakai.Text = ""
                TxtMasa.Text = ""
                TglMulai.Value = Now.Date
                TglAkhir.Value = Now.Date
                ChkAktif.Checked = True
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using

        ' Reset before the check, so a flag left over from a previously loaded program does not
        ' carry over.
        SudahGenerate = False
        RS2 = Open("Select top 1 * From voucher_details where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                "kode_program = '" & TxtKode.Text.Replace("'", "''") & "'", False)
        Using RS2
            If RS2.Read Then
                SudahGenerate = True
            End If
        End Using
        ' Prefix and count are frozen after generation, because the codes already created depend
        ' on them.
        TxtPrefix.Enabled = Not (SudahGenerate)
        TxtJumlah.Enabled = Not (SudahGenerate)
        ' Generate is enabled only for a stored program ("&Update"), a level "1" user, and a
        ' program with no detail rows yet. A program that was just saved as new needs to be
        ' reloaded before it can be generated.
        BtnGenerate.Enabled = BtnSimpan.Text = "&Update" And
                                UserLevel = "1" And
                                Not SudahGenerate

        ' For a code with no detail rows, this simply leaves the list empty and the totals at
        ' zero.
        Call TampilDetail()
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Lists the vouchers of the program in TxtKode, left-joined to customers on company, category
    ''' and customer code, so unassigned vouchers still appear with a blank name and HP. Filter is
    ''' inserted between the WHERE clause and ORDER BY, so it must begin with "and" and end with a
    ''' space, as BtnCari2 builds it. The caller must have opened the connection.
    ''' </summary>
    Private Sub TampilDetail(Optional Filter As String = "")
        Dim RS As DataSet
        Dim DT As DataTable
        Dim TotalBaru, TotalExp, TotalKlaim, TotalDiberikan As Integer
        Dim Hitung As Integer
        Dim ItemRow As ListViewItem
        Dim Status, StatusNama As String

        TotalBaru = 0 : TotalDiberikan = 0 : TotalExp = 0 : TotalKlaim = 0
        LvDetail.Items.Clear()
        SQL = "Select vd.*, c.nama, c.hp From voucher_details vd "
        SQL += "left join customers c on c.kode_perusahaan = vd.kode_perusahaan and c.kode_kategori = vd.kode_kategori "
        SQL += "and c.kode_customer = vd.kode_customer "
        SQL += "where vd.kode_perusahaan = '" & KodePerusahaan & "' and " & _
            "vd.kode_program = '" & TxtKode.Text.Replace("'", "''") & "' "

        SQL += Filter
        SQL += "order by vd.kode_voucher"
        ' Binding returns a DataSet whose rows are read from the table named "MyTable".
        RS = Binding(SQL, False)
        Using RS
            DT = RS.Tables("MyTable")
            For Hitung = 0 To DT.Rows.Count - 1
                Status = General_Class.CekNULL(DT.Rows(Hitung).Item("status"))
                StatusNama = ""
                ' B counts as Baru and K as Diklaim. D counts as Expired if tgl_expired is before
                ' today, otherwise as Diberikan. X (Batal) is added to the same total as Expired.
                ' Any other status gets a blank label and is not counted. Example: rows B, D
                ' expiring yesterday, D with no expiry date, and X give Baru 1, Diberikan 1,
                ' Expired/Batal 2.
                Select Case Status
                    Case "B" : StatusNama = "Baru" : TotalBaru += 1
                    Case "D"
                        If Not IsDBNull(DT.Rows(Hitung).Item("tgl_expired")) Then
                            ' A voucher expiring today still counts as Diberikan, because only
                            ' dates strictly before Now.Date are expired.
                            If DT.Rows(Hitung).Item("tgl_expired") < Now.Date Then
                                StatusNama = "Expired"
                                TotalExp += 1
                                ' Leaves the Select here, so an expired voucher is not also
                                ' counted as Diberikan.
                                Exit Select
                            End If
                        End If
                        StatusNama = "Diberikan" : TotalDiberikan += 1
                    Case "K" : StatusNama = "Diklaim" : TotalKlaim += 1
                    Case "X" : StatusNama = "Batal" : TotalExp += 1
                End Select

                ItemRow = LvDetail.Items.Add(DT.Rows(Hitung).Item("kode_voucher"))
                ItemRow.SubItems.Add(StatusNama)
                ItemRow.SubItems.Add(General_Class.CekNULL(DT.Rows(Hitung).Item("kode_customer")))
                ItemRow.SubItems.Add(General_Class.CekNULL(DT.Rows(Hitung).Item("nama")))
                ItemRow.SubItems.Add(General_Class.CekNULL(DT.Rows(Hitung).Item("hp")))
                If IsDBNull(DT.Rows(Hitung).Item("tgl_diberikan")) Then
                    ItemRow.SubItems.Add("")
                Else
                    ItemRow.SubItems.Add(Format(DT.Rows(Hitung).Item("tgl_diberikan"), "yyyy-MM-dd"))
                End If

                If IsDBNull(DT.Rows(Hitung).Item("tgl_expired")) Then
                    ItemRow.SubItems.Add("")
                Else
                    ItemRow.SubItems.Add(Format(DT.Rows(Hitung).Item("tgl_expired"), "yyyy-MM-dd"))
                End If
                ItemRow.SubItems.Add(General_Class.CekNULL(DT.Rows(Hitung).Item("no_faktur_klaim")))
                ' N0 shows the claim value with thousands separators and no decimals; CekZERO is
                ' applied before formatting.
                ItemRow.SubItems.Add(Format(General_Class.CekZERO(DT.Rows(Hitung).Item("nilai_klaim")), "N0"))
            Next
            DT = Nothing
        End Using
        ' The totals appear in the group box caption, which Kosong resets to its plain title.
        GroupBox4.Text = "Detail Kode Voucher  ( Baru : " & TotalBaru & "  |  Diberikan : " & TotalDiberikan &
                            "  |  Diklaim : " & TotalKlaim & "  |  Expired/Batal : " & TotalExp & " )"
    End Sub

    ''' <summary>
    ''' Validates the fields in a fixed order, stopping at the first failure with a message and
    ''' focus on that field. Then, depending on the caption, it inserts a new voucher row or updates
    ''' the existing one, and resets the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKode.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode program harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKode.Focus() : Exit Sub
        End If
        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama program harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNama.Focus() : Exit Sub
        End If
        If TxtPrefix.Text.Trim.Length = 0 Then
            MessageBox.Show("Prefix kode voucher harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPrefix.Focus() : Exit Sub
        End If
        ' Val returns 0 for blank or non-numeric text, so empty numeric fields fail these
        ' positive-value checks.
        If Val(TxtJumlah.Text) <= 0 Then
            MessageBox.Show("Jumlah voucher harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJumlah.Focus() : Exit Sub
        End If
        If Val(TxtNilai.Text) <= 0 Then
            MessageBox.Show("Nilai diskon harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNilai.Focus() : Exit Sub
        End If
        If Val(TxtMaksPakai.Text) <= 0 Then
            MessageBox.Show("Maks pemakaian voucher harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtMaksPakai.Focus() : Exit Sub
        End If
        If Val(TxtSyarat.Text) <= 0 Then
            MessageBox.Show("Syarat spending harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtSyarat.Focus() : Exit Sub
        End If
        ' Min belanja klaim must be strictly greater than maks pemakaian. For example, 50000
        ' against 50000 is rejected, while 50001 is accepted.
        If Val(TxtMinKlaim.Text) <= Val(TxtMaksPakai.Text) Then
            MessageBox.Show("Min belanja klaim harus lebih besar dari maks pemakaian voucher . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtMinKlaim.Focus() : Exit Sub
        End If
        If Val(TxtMasa.Text) <= 0 Then
            MessageBox.Show("Masa berlaku voucher harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtMasa.Focus() : Exit Sub
        End If
        ' Only the date parts are compared, so start and end on the same day are allowed.
        If TglAkhir.Value.Date < TglMulai.Value.Date Then
            MessageBox.Show("Tanggal akhir tidak boleh lebih kecil dari tanggal mulai . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TglAkhir.Focus() : Exit Sub
        End If

        Dim Status, TglMulaix, TglAkhirx As String

        Status = IIf(ChkAktif.Checked = True, "Y", "T")
        ' Dates go into the SQL text as yyyy-MM-dd strings.
        TglMulaix = Format(TglMulai.Value, "yyyy-MM-dd")
        TglAkhirx = Format(TglAkhir.Value, "yyyy-MM-dd")

        Call OpenConn()
        ' The caption decides insert or update. On insert, code, name, description and prefix are
        ' uppercased, and the UserID and today's date are stored. The update leaves the code,
        ' UserID and Tgl_Input as they were.
        If BtnSimpan.Text = "&Simpan" Then
            SQL = "Insert Into voucher(Kode_Perusahaan,Kode_Program,Nama_Program,Keterangan,Prefix," & _
                "Jumlah_Voucher,Nilai_Diskon,Maks_Pemakaian,Syarat_Spending,Min_Belanja_Klaim," & _
                "Masa_Berlaku_Hari,Tgl_Mulai,Tgl_Akhir,Aktif,UserID,Tgl_Input) Values('" & KodePerusahaan & "','" &
                    TxtKode.Text.Trim.ToUpper.Replace("'", "''") & "','" & TxtNama.Text.ToUpper.Replace("'", "''") & "','" & TxtKet.Text.ToUpper.Replace("'", "''") & "','" &
                    TxtPrefix.Text.Trim.ToUpper.Replace("'", "''") & "'," & Val(TxtJumlah.Text) & "," & Val(TxtNilai.Text) & "," &
                    Val(TxtMaksPakai.Text) & "," & Val(TxtSyarat.Text) & "," & Val(TxtMinKlaim.Text) & "," &
                    Val(TxtMasa.Text) & ",'" &
                    TglMulaix & "','" & TglAkhirx & "','" & Status & "','" & UserID & "','" &
                    Format(Now.Date, "yyyy-MM-dd") & "')"
        Else
            SQL = "Update voucher " &
                "Set nama_program = '" & TxtNama.Text.ToUpper.Replace("'", "''") &
                "',keterangan = '" & TxtKet.Text.ToUpper.Replace("'", "''") &
                "',prefix = '" & TxtPrefix.Text.Trim.ToUpper.Replace("'", "''") &
                "',jumlah_voucher = " & Val(TxtJumlah.Text) &
                ",nilai_diskon = " & Val(TxtNilai.Text) &
                ",maks_pemakaian = " & Val(TxtMaksPakai.Text) &
                ",syarat_spending = " & Val(TxtSyarat.Text) &
                ",min_belanja_klaim = " & Val(TxtMinKlaim.Text) &
                ",masa_berlaku_hari = " & Val(TxtMasa.Text) &
                ",tgl_mulai = '" & TglMulaix &
                "',tgl_akhir = '" & TglAkhirx &
                "',aktif = '" & Status &
                "' where kode_perusahaan = '" & KodePerusahaan &
                "' and kode_program = '" & TxtKode.Text.Replace("'", "''") & "'"
        End If
        Call Execute(SQL, False)
        Call CloseConn()

        ' Only a new program gets the reminder to generate. Kosong then clears the form, so the
        ' program must be loaded again before Generate becomes available.
        If BtnSimpan.Text = "&Simpan" Then
            MessageBox.Show("Data program voucher tersimpan. Silakan klik Generate untuk membuat kode voucher . . ! !",
                            Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Call Kosong()
        TxtNama.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, runs sp_Generate_Voucher with the company and program code and reads one
    ''' result row, whose status and message columns decide the dialog. The form then locks prefix
    ''' and count and disables Generate whatever status came back; reloading the program recomputes
    ''' those settings from voucher_details.
    ''' </summary>
    Private Sub BtnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGenerate.Click
        Dim Konfirmasi As String
        Dim RS As SqlClient.SqlDataReader

        ' MessageBox.Show returns a DialogResult, which is held here as a String and compared with
        ' vbYes through late-bound conversion; vbYes and DialogResult.Yes share the same
        ' underlying value.
        Konfirmasi = MessageBox.Show("Generate " & TxtJumlah.Text & " kode voucher untuk program " & TxtKode.Text & " . . ? ?",
                                    Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Konfirmasi <> vbYes Then Exit Sub

        Call OpenConn()
        RS = Open("exec sp_Generate_Voucher '" & KodePerusahaan & "','" & TxtKode.Text.Replace("'", "''") & "'", False)
        Using RS
            If RS.Read Then
                If RS("status") = "success" Then
                    MessageBox.Show(RS("message"), Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(RS("message"), Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End Using

        SudahGenerate = True
        TxtPrefix.Enabled = False
        TxtJumlah.Enabled = False
        BtnGenerate.Enabled = False
        Call TampilDetail()
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Deletes the loaded program only if every one of its codes still has status B. Any other
    ''' status, including X (Batal), blocks the delete. The detail rows are removed before the
    ''' voucher header row they belong to. Every path ends with the form reset.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Konfirmasi As String
        Dim RS As SqlClient.SqlDataReader

        Konfirmasi = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Konfirmasi = vbYes Then
            Call OpenConn()

            RS = Open("Select top 1 * from voucher_details where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                  "kode_program = '" & TxtKode.Text.Replace("'", "''") & "' and status <> 'B'", False)
            Using RS
                If RS.Read Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan, karena sudah ada voucher yang diberikan ke customer",
                                      Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The blocked path closes the connection and resets the form itself, because
                    ' Exit Sub skips the reset at the end.
                    Call CloseConn() : Call Kosong() : TxtNama.Focus()
                    Exit Sub
                End If
            End Using

            Call Execute("Delete From voucher_details where Kode_Perusahaan = '" & KodePerusahaan & "' and " & _
                "kode_program = '" & TxtKode.Text.Replace("'", "''") & "'", False)

            Call Execute("Delete From voucher where Kode_Perusahaan = '" & KodePerusahaan & "' and " & _
                "kode_program = '" & TxtKode.Text.Replace("'", "''") & "'", False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Call Kosong()
        TxtNama.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()
    End Sub

    ''' <summary>
    ''' Searches programs whose chosen column contains the typed text. Both the column and the text
    ''' must be non-blank. The column name is inserted as text, while the search value has its
    ''' quotes doubled.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        SQL = "Select * from voucher "
        SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        SQL += "order by kode_program"
        Call TampilProgram(SQL)
    End Sub

    ''' <summary>
    ''' Lists every program of the current company.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        SQL = "Select * from voucher "
        SQL += "where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL += "order by kode_program"
        Call TampilProgram(SQL)
    End Sub

    ''' <summary>
    ''' Opens and closes its own connection, so callers such as BtnCari and BtnDisp do not need one.
    ''' It fills one LvVoucher row per program, adds " hari" after the validity days, and shows a
    ''' blank cell for a NULL date.
    ''' </summary>
    Private Sub TampilProgram(ByVal xSQL As String)
        Call OpenConn()
        LvVoucher.Items.Clear()
        Using RS As DataSet = Binding(xSQL, False)
            Dim DT As DataTable = RS.Tables("MyTable")
            Dim Hitung As Integer
            Dim ItemRow As ListViewItem

            For Hitung = 0 To DT.Rows.Count - 1
                ItemRow = LvVoucher.Items.Add(DT.Rows(Hitung).Item("kode_program"))
                ItemRow.SubItems.Add(General_Class.CekNULL(DT.Rows(Hitung).Item("nama_program")))

                ItemRow.SubItems.Add(Format(General_Class.CekZERO(DT.Rows(Hitung).Item("nilai_diskon")), "N0"))
                ItemRow.SubItems.Add(Format(General_Class.CekZERO(DT.Rows(Hitung).Item("maks_pemakaian")), "N0"))
                ItemRow.SubItems.Add(Format(General_Class.CekZERO(DT.Rows(Hitung).Item("syarat_spending")), "N0"))
                ItemRow.SubItems.Add(Format(General_Class.CekZERO(DT.Rows(Hitung).Item("min_belanja_klaim")), "N0"))
                ItemRow.SubItems.Add(General_Class.CekZERO(DT.Rows(Hitung).Item("masa_berlaku_hari")) & " hari")
                If IsDBNull(DT.Rows(Hitung).Item("tgl_mulai")) Then
                    ItemRow.SubItems.Add("")
                Else
                    ItemRow.SubItems.Add(Format(DT.Rows(Hitung).Item("tgl_mulai"), "yyyy-MM-dd"))
                End If

                If IsDBNull(DT.Rows(Hitung).Item("tgl_akhir")) Then
                    ItemRow.SubItems.Add("")
                Else
                    ItemRow.SubItems.Add(Format(DT.Rows(Hitung).Item("tgl_akhir"), "yyyy-MM-dd"))
                End If
                ItemRow.SubItems.Add(Format(General_Class.CekZERO(DT.Rows(Hitung).Item("jumlah_voucher")), "N0"))
                ItemRow.SubItems.Add(General_Class.CekNULL(DT.Rows(Hitung).Item("aktif")))

            Next
            DT = Nothing
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the search box runs the same search as the button.
        If e.KeyChar = Chr(13) Then Call BtnCari_Click(TxtValue, e)
    End Sub

    Private Sub CmbKolom2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom2.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue2.Focus()
    End Sub

    Private Sub TxtValue2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue2.KeyPress
        If e.KeyChar = Chr(13) Then Call BtnCari2_Click(TxtValue2, e)
    End Sub

    ''' <summary>
    ''' Filters the listed codes of the loaded program by customer HP or, for any other choice, by
    ''' name. The "&amp;Update" check requires a stored program to be loaded; read-only users also
    ''' see that caption, so they can search too. Blank text gives an empty filter and lists all
    ''' codes again. A customer filter excludes unassigned vouchers, because their joined name and
    ''' HP are NULL and do not match LIKE.
    ''' </summary>
    Private Sub BtnCari2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari2.Click
        Dim Filter As String

        If BtnSimpan.Text <> "&Update" Then
            MessageBox.Show("Pilih program voucher terlebih dahulu . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Filter = ""
        If TxtValue2.Text.Trim.Length > 0 Then
            If CmbKolom2.Text = "HP" Then
                Filter = "and c.hp like '%" + TxtValue2.Text.Trim.Replace("'", "''") + "%' "
            Else
                Filter = "and c.nama like '%" + TxtValue2.Text.Trim.Replace("'", "''") + "%' "
            End If
        End If

        Call OpenConn()
        Call TampilDetail(Filter)
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Loads the focused program through TxtKode_Leave, the same path used when the code field
    ''' loses focus.
    ''' </summary>
    Private Sub LvVoucher_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvVoucher.DoubleClick
        If LvVoucher.Items.Count = 0 Then Exit Sub
        TxtKode.Text = LvVoucher.FocusedItem.Text.ToUpper
        Call TxtKode_Leave(LvVoucher, e)
    End Sub
End Class
