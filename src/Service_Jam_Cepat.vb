' Records quick service invoices in service_jam with Jenis_Service '1', either typed in directly
' or taken over from pending mobile entries in service_cepat_header. Customer fields are filled
' through incremental lookups shown in the LCustomer overlay and confirmed by TxtKdCust_Leave.
' Service lines are picked from keterangan_service through the LKetKecil overlay, added to
' LKetBesar by ASK and summed into TxtTotal by HitungAll. BtnSimpan_Click writes the header,
' detail and keterangan rows in one transaction, and inserts or updates according to BtnSimpan's
' caption, which TxtNoFaktur_Leave sets when an existing invoice is loaded. Handlers build their
' queries in the shared SQL variable and open the shared connection themselves, and KoSoNg resets
' the form after each save or cancellation.
Imports System.Data.SqlClient
Imports System.IO

Public Class Service_Jam_Cepat
    ''' <summary>
    ''' Shared scratch item that every list-filling loop in the form reassigns to the row it just
    ''' added, so it only holds meaning inside the loop that set it.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Each time the form is activated, focus goes back to the old-customer option, which is the
    ''' starting point of the Enter-key chain.
    ''' </summary>
    Private Sub Service_Jam_Cepat_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        RBOld.Focus()
    End Sub

    Private Sub Service_Jam_Cepat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lookup overlays and the mobile-entry panel are moved to fixed coordinates so they
        ' sit over the input fields they serve.
        LCustomer.Location = New Point(134, 126)
        LKetKecil.Location = New Point(31, 226)
        GroupBox2.Location = New Point(15, 37)
        KoSoNg()
        RBOld.Focus()
    End Sub
    ''' <summary>
    ''' Full reset. It regenerates the invoice number, reloads the category and technician combos
    ''' from the database, clears all inputs and both keterangan lists, and returns the save button
    ''' to insert mode. It is called on load, on refresh, after a save, after a cancellation and
    ''' when a loaded invoice number is not found.
    ''' </summary>
    Private Sub KoSoNg()
        ' Level "3" users cannot change the invoice date or number. That leaves them to the
        ' generated number, so they cannot reopen an existing invoice by typing its number.
        If UserLevel = "3" Then
            TglFaktur.Enabled = False
            TxtNoFaktur.Enabled = False
        End If
        TglFaktur.Value = GetServerDate()
        ' The number is "SV" + xInitial + the date as yyMMdd + the result of Get_Last_Number,
        ' which is given a width of 2 and filtered on Left(no_faktur,10) matching the same prefix.
        ' "SV" plus six date digits is 8 characters, so the 10-character match equals the prefix
        ' only when xInitial is two characters long.
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
        RBNew.Checked = False
        RBOld.Checked = True
        GroupBox2.Visible = False
        LblID.Text = ""
        LblNoFak.Text = ""
        GroupBox1.Enabled = True

        LvHeader.Columns(0).Width = 50
        LvHeader.Columns(1).Width = 130
        LvHeader.Columns(2).Width = 130
        LvHeader.Columns(3).Width = 50
        LvHeader.Columns(4).Width = 150
        LvHeader.Columns(5).Width = 90
        LvHeader.Columns(6).Width = 80
        LvHeader.Columns(7).Width = 300
        ' Width 0 hides the ninth column, which carries the mobile entry's kode_customer so
        ' LvHeader_DoubleClick can read it.
        LvHeader.Columns(8).Width = 0
        LvDetail.Columns(0).Width = 250
        LvDetail.Columns(1).Width = 100

        OpenConn()
        CmbKCust.Items.Clear()
        ' The category list is rebuilt from kategori_customer in ascending code order.
        ' BtnSimpan_Click later takes the first character of the selected text to generate new
        ' customer codes.
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using TBL1 As SqlDataReader = Open(SQL, False)
            Do While TBL1.Read
                CmbKCust.Items.Add(TBL1.Item("kode_kategori"))
            Loop
        End Using
        ' With two or more categories the second one in sorted order is preselected. With exactly
        ' one category nothing is selected, so the user must choose before saving.
        If CmbKCust.Items.Count > 1 Then CmbKCust.SelectedIndex = 1 Else CmbKCust.SelectedIndex = -1

        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""

        CmbTeknisi.Items.Clear()
        ' Technician codes are listed in ascending order and left unselected, because saving
        ' requires an explicit choice.
        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' order by kode_teknisi"
        Using TBL2 As SqlDataReader = Open(SQL, False)
            Do While TBL2.Read
                CmbTeknisi.Items.Add(TBL2.Item("kode_teknisi"))
            Loop
        End Using
        CmbTeknisi.SelectedIndex = -1
        TxtPermintaan.Text = ""

        TxtKet.Text = ""
        TxtHarga.Text = "0"
        LKetBesar.Items.Clear()
        LKetKecil.Items.Clear()
        ' The suggestion overlay stays hidden until TxtKet_TextChanged finds text to search for.
        LKetKecil.Visible = False

        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        LCustomer.Visible = False
        TxtTotal.Text = "0"
        Pic1.Image = Nothing
        CloseConn()
    End Sub
    ''' <summary>
    ''' Lighter reset used when the mobile panel is closed. It clears the same inputs as KoSoNg but
    ''' runs no queries, keeps the combo lists already loaded, does not regenerate the invoice
    ''' number and leaves Pic1 untouched. Its date lock differs from KoSoNg: every level other than
    ''' "1" loses date editing.
    ''' </summary>
    Private Sub KoSoNg1()
        If UserLevel <> "1" Then
            TglFaktur.Enabled = False
        End If
        RBNew.Checked = False
        RBOld.Checked = True
        GroupBox2.Visible = False
        LblID.Text = ""
        LblNoFak.Text = ""

        LvHeader.Columns(0).Width = 50
        LvHeader.Columns(1).Width = 130
        LvHeader.Columns(2).Width = 130
        LvHeader.Columns(3).Width = 50
        LvHeader.Columns(4).Width = 150
        LvHeader.Columns(5).Width = 90
        LvHeader.Columns(6).Width = 80
        LvHeader.Columns(7).Width = 300
        LvHeader.Columns(8).Width = 0
        LvDetail.Columns(0).Width = 250
        LvDetail.Columns(1).Width = 100

        ' Category and technician lists are reused as loaded by KoSoNg, so the selection resets
        ' only by index.
        If CmbKCust.Items.Count > 1 Then CmbKCust.SelectedIndex = 1 Else CmbKCust.SelectedIndex = -1
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""

        CmbTeknisi.SelectedIndex = -1
        TxtPermintaan.Text = ""

        TxtKet.Text = ""
        TxtHarga.Text = "0"
        LKetBesar.Items.Clear()
        LKetKecil.Items.Clear()
        LKetKecil.Visible = False

        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        LCustomer.Visible = False
        TxtTotal.Text = "0"
    End Sub
    ''' <summary>
    ''' Enter moves focus along a fixed chain: date, number, category, customer name, HP,
    ''' technician, request, keterangan, price. The radio buttons also jump to the category combo.
    ''' </summary>
    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoFaktur.Focus()
        End If
    End Sub
    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub
    Private Sub RBNew_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBNew.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub
    Private Sub RBOld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBOld.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub
    Private Sub CmbKCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNamaCust.Focus()
        End If
    End Sub
    Private Sub CmbTeknisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPermintaan.Focus()
        End If
    End Sub
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Refresh does the full reset, so any unsaved input and loaded invoice are discarded.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        KoSoNg()
        RBOld.Focus()
    End Sub
    ''' <summary>
    ''' Down arrow moves into the customer suggestion list. While that list has focus,
    ''' TxtKdCust_Leave stops early, so leaving the name box does not trigger validation.
    ''' </summary>
    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub
    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If

        ' The apostrophe key is suppressed by replacing the typed character, so it never reaches
        ' the text box.
        If e.KeyChar = "'" Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Lookups apply only to existing customers, so new-customer mode leaves the typed name alone.
    ''' Validation is handed to TxtKdCust_Leave, which does nothing unless a customer code is
    ''' already filled in.
    ''' </summary>
    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub

        If TxtNamaCust.Text.Trim.Length = 0 Then
            TxtNamaCust.Text = ""
            LCustomer.Visible = False
        End If

        TxtKdCust_Leave(TxtNamaCust, e)
    End Sub
    ''' <summary>
    ''' Each keystroke in old-customer mode reruns the name search and shows the overlay. Empty or
    ''' whitespace text hides the overlay and skips the query.
    ''' </summary>
    Private Sub TxtNamaCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub

        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        Else
            LCustomer.Visible = True
        End If

        OpenConn()
        LCustomer.Items.Clear()
        ' Prefix match on name, limited to 30 non-blacklisted customers ordered by name. Typing
        ' "AN" lists names starting with "AN", and an apostrophe is doubled before it enters the
        ' literal.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        Using MyView As SqlDataReader = Open(SQL, False)
Loop2:
            Do While MyView.Read
                ' Overlay columns are code, name and HP. LCustomer_DoubleClick reads only the
                ' first column.
                Lv = LCustomer.Items.Add(MyView.Item("kode_customer"))
                Lv.SubItems.Add(MyView.Item("nama"))
                Lv.SubItems.Add(MyView.Item("HP"))
            Loop
        End Using
        CloseConn()
    End Sub
    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNamaCust.Focus()
        End If

        If e.KeyChar = "'" Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Central customer validation, also reached from the name and HP boxes and from the suggestion
    ''' list. It reloads the customer by exact code and fills name, HP, account and category. It
    ''' clears the fields when the code is unknown or the customer is blacklisted.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' While the suggestion list has focus the user is still choosing, so validation waits
        ' until a row is picked.
        If LCustomer.Focused = True Then Exit Sub

        OpenConn()
        Dim MyJakum As String = ""
        ' The general customer account from interfacing is kept so it can replace the account of a
        ' blacklisted customer.
        Using MyView As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & KodePerusahaan & "'", False)
            If MyView.Read = True Then
                MyJakum = MyView.Item("customer_umum")
            End If
        End Using

        SQL = "select * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using MyView As SqlDataReader = Open(SQL, False)
            If MyView.Read = True Then
                TxtKdCust.Text = MyView.Item("kode_customer")
                TxtNamaCust.Text = MyView.Item("nama")
                TxtHP.Text = MyView.Item("hp")

                ' A customer without its own receivables account falls back to KCustomerUmum.
                If General_Class.CekNULL(MyView.Item("kode_account_piutang")) = "" Then
                    TxtAcc.Text = KCustomerUmum
                Else
                    TxtAcc.Text = MyView.Item("kode_account_piutang")
                End If

                ' Selects the combo entry equal to the customer's stored category. If no entry
                ' matches, the previous selection stays.
                For X As Integer = 0 To CmbKCust.Items.Count - 1
                    If CmbKCust.Items.Item(X) = MyView.Item("kode_kategori") Then
                        CmbKCust.SelectedIndex = X
                        Exit For
                    End If
                Next

                'Cek Termasuk Blacklist Atau Tidak
                If General_Class.CekNULL(MyView.Item("blacklist")) = "Y" Then
                    ' Clearing the code and name blocks saving in old-customer mode, because
                    ' BtnSimpan_Click requires a customer code. The account is set to the general
                    ' customer value read above.
                    LCustomer.Visible = False
                    MessageBox.Show("Customer ini di blacklist . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtKdCust.Text = ""
                    TxtNamaCust.Text = ""
                    TxtAcc.Text = MyJakum
                    TxtNamaCust.Focus()
                End If
            Else
                ' On an unknown code the category selection, code, name and HP are all cleared.
                ' The account box keeps its previous value.
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.SelectedIndex = -1
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtHP.Text = ""
            End If

            ' The overlay is hidden whether or not the lookup succeeded.
            LCustomer.Visible = False
        End Using
        CloseConn()
    End Sub
    ''' <summary>
    ''' Picking a suggestion copies only its code and hides the list before validating. Hiding first
    ''' matters because TxtKdCust_Leave exits while the list is focused.
    ''' </summary>
    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        Dim data As String = LCustomer.FocusedItem.Text
        TxtKdCust.Text = data
        LCustomer.Visible = False
        TxtKdCust_Leave(LCustomer, e)
    End Sub
    ''' <summary>
    ''' Enter in the list acts as a double-click. The KeyPress handler below then moves focus on to
    ''' the technician combo.
    ''' </summary>
    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then LCustomer_DoubleClick(LCustomer, e)
    End Sub
    Private Sub LCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LCustomer.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Saves the invoice. It validates the inputs for the current customer mode and for both modes,
    ''' asks for confirmation, then writes everything in one transaction. The caption "&amp;Simpan"
    ''' means insert and "&amp;Update" means update an invoice loaded by TxtNoFaktur_Leave. The form
    ''' is reset after the commit.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' New customers need category, name and HP because a customer row may be created from
        ' them. Existing customers only need a code and category.
        If RBNew.Checked = True Then
            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus()
                Exit Sub
            End If

            If TxtNamaCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNamaCust.Focus()
                Exit Sub
            End If

            If TxtHP.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor HP customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtHP.Focus()
                Exit Sub
            End If
        Else
            If TxtKdCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdCust.Focus()
                Exit Sub
            End If

            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus()
                Exit Sub
            End If
        End If

        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        If CmbTeknisi.SelectedIndex = -1 Then
            MessageBox.Show("Teknisi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbTeknisi.Focus()
            Exit Sub
        End If

        If TxtPermintaan.Text.Trim.Length = 0 Then
            MessageBox.Show("Permintaan service harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtPermintaan.Focus()
            Exit Sub
        End If

        ' At least one keterangan line is required. The trim of the trailing ", " from MyKet below
        ' depends on this count being non-zero.
        If LKetBesar.Items.Count = 0 Then
            MessageBox.Show("Keterangan harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If

        ' Updating an existing invoice also needs the "UPDATE DATA SERVICE JAM" grant. A refused
        ' grant ends the save with nothing written.
        If BtnSimpan.Text.ToUpper = "&UPDATE" AndAlso Grant_Oto("UPDATE DATA SERVICE JAM", True) = False Then Exit Sub

        If BtnSimpan.Text = "&Simpan" Then
            OpenConn()
            ' In insert mode the number is regenerated just before saving, so the saved number
            ' reflects records stored since the form was reset.
            TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
            CloseConn()
        End If

        Dim MyAns As DialogResult = MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If MyAns = Windows.Forms.DialogResult.No Then Exit Sub

        ' The stored dates come from the server clock, not from TglFaktur. A backdated picker only
        ' affects the generated number.
        Dim ServerDate As DateTime = GetServerDate()

        If BtnSimpan.Text = "&Simpan" Then
            If RBNew.Checked = True Then
                ' A new customer's code comes from GetKodeCustomer, keyed by the first character
                ' of the category text. It is generated only when inserting.
                TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbKCust.Text, 1))
            End If
        End If

        'Get Item Keterangan Besar
        Dim MyKet As String = ""
        ' Joins the lines as upper-case text with ", " after each. "POLES" and "GANTI KACA" give
        ' "POLES, GANTI KACA, ", and Mid(MyKet, 1, Len - 2) later drops the trailing separator.
        For K As Integer = 0 To LKetBesar.Items.Count - 1
            MyKet = MyKet & LKetBesar.Items.Item(K).Text.Trim.ToUpper & ", "
        Next

        ' All writes below share one transaction and are committed together at the end. Reads
        ' inside it must use the transaction variants such as BindingTrans and OpenTrans.
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction

        If BtnSimpan.Text = "&Simpan" Then
            ' Marks the mobile entry in LblID as used, which keeps it out of the flag_pakai = 'T'
            ' lists of BtnTampil and BtnRef.
            SQL = "Update Service_Cepat_Header Set flag_pakai = 'Y' where id = '" & Replace(LblID.Text, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            If RBNew.Checked Then
                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_kategori = '" & Replace(CmbKCust.Text, "'", "''") & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
                ' A customer row is created only if no row with this category and code exists yet,
                ' so saving the same new customer twice does not insert it twice.
                Using tbl As DataSet = BindingTrans(SQL, False)
                    If tbl.Tables("MyTable").Rows.Count = 0 Then
                        ' New customers get empty address fields, no birth date, a limit_kredit of
                        ' 9999999999, lama_jt of 365, the KCustomerUmum account and blacklist 'T'.
                        ' The name and code are stored upper-case.
                        SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                        SQL = SQL & "limit_kredit,lama_jt,kode_account_piutang,blacklist,tgl_input)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(CmbKCust.Text, "'", "''") & "','" & Replace(TxtKdCust.Text.Trim.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(TxtNamaCust.Text.Trim.ToUpper, "'", "''") & "','','',NULL,'"
                        SQL = SQL & Replace(TxtHP.Text.Trim, "'", "''") & "','','9999999999','365','" & KCustomerUmum & "','T','"
                        SQL = SQL + Format(ServerDate, "yyyy-MM-dd") & "')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                End Using
            End If

            ' The header stores DP as zero, Cetak_SPK as 1 and Jenis_Service and Step_Ke as '1'. A
            ' stored DP is not NULL, so reloading this number through TxtNoFaktur_Leave switches
            ' the form to update mode. The mobile id and number are kept for traceability.
            SQL = "Insert Into Service_Jam (Kode_Perusahaan,No_Faktur,Tanggal,Kode_Stock_Owner,Kode_Kategori,Kode_Customer,Kode_Teknisi,Keterangan,"
            SQL = SQL & "Grand_Total,DP,Cetak_SPK,UserID_SPK,UserID,Jenis_Service,Step_Ke,id_mobile,no_faktur_mobile)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & Format(ServerDate, "yyyy-MM-dd") & "','" & xKodeSO & "','"
            SQL = SQL & Replace(CmbKCust.Text, "'", "''") & "','" & Replace(TxtKdCust.Text.Trim.ToUpper, "'", "''") & "','" & Replace(CmbTeknisi.Text, "'", "''") & "','" & Replace(Mid(MyKet, 1, Len(MyKet) - 2), "'", "''") & "','"
            SQL = SQL & ChangeDotToNothing(TxtTotal.Text) & "','" & ChangeDotToNothing(0) & "','1','" & UserID & "','"
            SQL = SQL & UserID & "','1','1','" & Replace(LblID.Text, "'", "''") & "','" & Replace(LblNoFak.Text, "'", "''") & "')"
            ExecuteTrans(SQL, False, -1, "")

            ' Only the request text and total are meaningful in the single detail row. The item
            ' columns are filled with '-'.
            SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
            SQL = SQL & "kode_jenis,kode_merk,kode_barang, "
            SQL = SQL & "warna_dial,jenis_tali,warna_tali,"
            SQL = SQL & "kondisi,permintaan,biaya_service)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & xKodeSO & "',"
            SQL = SQL & "'-','-','-',"
            SQL = SQL & "'-','-','-',"
            SQL = SQL & "'-','" & Replace(TxtPermintaan.Text.Trim.ToUpper, "'", "''") & "','" & ChangeDotToNothing(TxtTotal.Text) & "')"
            ExecuteTrans(SQL, False, -1, "")
        Else
            ' Update rewrites the header in place, matched by company and invoice number. DP is
            ' forced back to '0'.
            SQL = "Update Service_Jam "
            SQL = SQL & "Set kode_stock_owner = '" & xKodeSO & "', kode_kategori = '" & Replace(CmbKCust.Text, "'", "''") & "',"
            SQL = SQL & "kode_customer = '" & Replace(TxtKdCust.Text.Trim.ToUpper, "'", "''") & "',"
            SQL = SQL & "kode_teknisi = '" & Replace(CmbTeknisi.Text, "'", "''") & "',"
            SQL = SQL & "keterangan = '" & Replace(Mid(MyKet, 1, Len(MyKet) - 2), "'", "''") & "',grand_total = '" & ChangeDotToNothing(TxtTotal.Text) & "',"
            ' cetak_spk counts saves: NULL becomes 1 and 1 becomes 2 on the next update.
            SQL = SQL & "dp = '0',cetak_spk = isnull(cetak_spk,0) + 1, userid_spk = '" & UserID & "',"
            SQL = SQL & "userid_update = '" & UserID & "', id_mobile = '" & Replace(LblID.Text, "'", "''") & "', no_faktur_mobile = '" & Replace(LblNoFak.Text, "'", "''") & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' Details are replaced by a delete followed by a single insert, which keeps exactly
            ' one detail row per invoice.
            SQL = "Delete from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
            SQL = SQL & "kode_jenis,kode_merk,kode_barang, "
            SQL = SQL & "warna_dial,jenis_tali,warna_tali,"
            SQL = SQL & "kondisi,permintaan,biaya_service)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & xKodeSO & "',"
            SQL = SQL & "'-','-','-',"
            SQL = SQL & "'-','-','-',"
            SQL = SQL & "'-','" & Replace(TxtPermintaan.Text.Trim.ToUpper, "'", "''") & "','" & ChangeDotToNothing(TxtTotal.Text) & "')"
            ExecuteTrans(SQL, False, -1, "")

            ' The old keterangan lines are removed here and re-inserted from LKetBesar below. The
            ' insert path needs no delete because the number is new.
            SQL = "Delete from Service_Jam_Details_Ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
        End If

        'Get Last Number In Service_Jam_Details_Ket
        Dim xLastNum As Integer = 0
        ' Reads the urutan of the detail row written above, through the transaction so the
        ' uncommitted row is visible. Every keterangan line is tied to that value, and it stays 0
        ' if no row is returned.
        SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using MyView As SqlDataReader = OpenTrans(SQL, False)
            If MyView.Read = True Then
                xLastNum = MyView.Item("urutan")
            End If
        End Using

        ' One row per LKetBesar line, in list order, with the text as shown and the price from the
        ' second column.
        For K As Integer = 0 To LKetBesar.Items.Count - 1
            SQL = "Insert Into Service_Jam_Details_Ket (kode_perusahaan,no_faktur,urutan,keterangan,harga)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & xLastNum & "','"
            SQL = SQL & Replace(LKetBesar.Items(K).Text, "'", "''") & "','" & ChangeDotToNothing(LKetBesar.Items(K).SubItems(1).Text) & "')"
            ExecuteTrans(SQL, False, -1, "")
        Next

        ' Commit happens only after every statement has run, so the customer, header, detail and
        ' keterangan rows become visible together.
        Cmd.Transaction.Commit()
        CloseTrans()

        'Pencetakan Data Berdasarkan No Fak Mobile
        If LblID.Text.Trim <> "" Then
            ' Photo printing is offered only for invoices taken over from a mobile entry. It uses
            ' the mobile id against service_cepat_header.
            Dim msg1 As String = MessageBox.Show("Cetak foto dari aplikasi mobile?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msg1 = Windows.Forms.DialogResult.Yes Then
                CetakFoto(LblID.Text, "service_cepat_header")
            End If
        End If

        ' Full reset, which also produces the next invoice number for the following entry.
        KoSoNg()
        RBOld.Focus()
    End Sub

    ''' <summary>
    ''' Loads an existing invoice when the number box is left. Cancelled invoices are excluded, and
    ''' invoices that are not quick service are rejected. An unknown number resets the form. The
    ''' details and keterangan lines are read afterwards using whatever number is then in the box.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub

        Dim xAllowSimpan As Boolean = True

        'Get Header
        OpenConn()
        SQL = "Select a.*,b.nama,b.kode_account_piutang,b.hp "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
        ' Customer fields come from an inner join on company, category and code, so an invoice
        ' whose customer row is missing is treated as not found.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and batal is NULL"
        Using TblHead As SqlDataReader = Open(SQL, False)
            If TblHead.Read = True Then

                ' Only Jenis_Service "1", the value BtnSimpan_Click stores, can be edited here.
                ' Anything else resets the form.
                If TblHead.Item("jenis_service") <> "1" Then
                    MessageBox.Show("Faktur ini bukan service cepat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    KoSoNg()
                    RBOld.Focus()
                    Exit Sub
                Else
                    TglFaktur.Value = TblHead.Item("tanggal")
                    TxtNoFaktur.Text = TblHead.Item("no_faktur")

                    CmbKCust.Text = TblHead.Item("kode_kategori")
                    TxtKdCust.Text = TblHead.Item("kode_customer")
                    TxtNamaCust.Text = TblHead.Item("nama")
                    TxtHP.Text = TblHead.Item("hp")
                    TxtAcc.Text = TblHead.Item("kode_account_piutang")
                    CmbTeknisi.Text = TblHead.Item("kode_teknisi")

                    TxtTotal.Text = TblHead.Item("grand_total")
                    LblID.Text = TblHead.Item("id_mobile").ToString
                    LblNoFak.Text = TblHead.Item("no_faktur_mobile").ToString

                    If IsDBNull(TblHead.Item("dp")) = True Then
                        xAllowSimpan = True
                    Else
                        xAllowSimpan = False
                    End If

                    ' A NULL dp keeps insert mode with cancellation disabled. Any stored dp,
                    ' including the zero this form saves, switches to update mode and enables
                    ' cancellation.
                    If IsDBNull(TblHead.Item("dp")) = True Then
                        BtnSimpan.Text = "&Simpan"
                        BtnHapus.Enabled = False
                    Else
                        BtnSimpan.Text = "&Update"
                        BtnHapus.Enabled = True
                    End If

                    RBOld.Checked = True
                End If
            Else
                ' After a reset the number box holds a freshly generated number, so the detail
                ' queries below run against that number instead.
                KoSoNg()
                RBOld.Focus()
            End If
        End Using

        LCustomer.Visible = False

        'Get Detail
        OpenConn()
        ' Only the first detail row's request text is shown, which matches the one-row layout this
        ' form writes.
        SQL = "Select Permintaan from service_jam_details "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using T As SqlDataReader = Open(SQL, False)
            If T.Read = True Then
                TxtPermintaan.Text = T.Item("permintaan")
            Else
                TxtPermintaan.Text = ""
            End If
        End Using

        'Get Keterangan
        OpenConn()
        LKetBesar.Items.Clear()
        ' The inner join with keterangan_service means lines whose text no longer exists in the
        ' master list are not loaded back. The minimum price goes into a third column of
        ' LKetBesar.
        SQL = "Select a.keterangan,a.harga,isnull(b.harga_minimum,0) as harga_minimum "
        SQL = SQL & "from service_jam_details_ket as a inner join keterangan_service as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.keterangan = b.keterangan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using MyView As SqlDataReader = Open(SQL, False)
Loop3:
            Do While MyView.Read
                Lv = LKetBesar.Items.Add(MyView.Item("keterangan"))
                Lv.SubItems.Add(Format(MyView.Item("harga"), "N0"))
                Lv.SubItems.Add(Format(MyView.Item("harga_minimum"), "N0"))
            Loop
        End Using

        ' The total is recomputed from the loaded lines instead of using grand_total, so TxtTotal
        ' always equals the sum of LKetBesar.
        HitungAll()
        CloseConn()
    End Sub
    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only digits and backspace are typed. Enter first moves focus to the technician combo, then
    ''' is itself suppressed because it is not a digit.
    ''' </summary>
    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If

        If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Like the name box: validation runs only in old-customer mode and only when a customer code
    ''' is already filled in.
    ''' </summary>
    Private Sub TxtHP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.Leave
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub

        If TxtHP.Text.Trim.Length = 0 Then
            TxtHP.Text = ""
            LCustomer.Visible = False
        End If

        TxtKdCust_Leave(TxtHP, e)
    End Sub
    ''' <summary>
    ''' Prefix search on HP for non-blacklisted customers, still ordered by name. "0812" lists
    ''' customers whose HP starts with those digits.
    ''' </summary>
    Private Sub TxtHP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub

        If TxtHP.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        Else
            LCustomer.Visible = True
        End If

        OpenConn()
        LCustomer.Items.Clear()
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and hp like '" & Replace(TxtHP.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        Using MyView As SqlDataReader = Open(SQL, False)
Loop2:
            Do While MyView.Read
                Lv = LCustomer.Items.Add(MyView.Item("kode_customer"))
                Lv.SubItems.Add(MyView.Item("nama"))
                Lv.SubItems.Add(MyView.Item("HP"))
            Loop
        End Using
        CloseConn()
    End Sub
    ''' <summary>
    ''' Cancels the loaded invoice instead of deleting it. Batal is set with the user, the server
    ''' time and a reason, so TxtNoFaktur_Leave no longer finds the invoice. A cancellation slip is
    ''' then printed.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        OtoID = ""
        OtoNoFak = TxtNoFaktur.Text
        ' Level "3" users need another user to authorise through the Otorisasi dialog, and an
        ' empty OtoID after the dialog aborts. Other levels authorise themselves.
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses hapus data service!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If

        Dim msgBox1 As String
        msgBox1 = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msgBox1 = Windows.Forms.DialogResult.No Then Exit Sub

        ' The reason is cut to its first 100 characters. A cancelled input box yields an empty
        ' reason, which is still saved.
        Dim msgBox2 As String = InputBox("Masukkan alasan pembatalan.", "Pembatalan Service")
        msgBox2 = Strings.Left(msgBox2, 100)

        Dim ServerDate As DateTime = GetServerDate()

        Dim xNoPel As String = ""
        OpenConn()
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
        Using MyView As SqlDataReader = Open(SQL, False)
            If MyView.Read Then
                xNoPel = MyView.Item("no_pelunasan")
            End If
        End Using
        CloseConn()

        Try
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction
            ' Stored with a full timestamp from the server clock, unlike the date-only values in
            ' BtnSimpan_Click.
            SQL = "Update Service_Jam " & _
                  "Set Batal = 'Y',userid_batal = '" & UserID & "',tanggal_batal = '" & Format(ServerDate, "yyyy-MM-dd HH:mm:ss") & "'," & _
                  "alasan_batal = '" & Replace(msgBox2, "'", "''") & "' " & _
                  "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()
            CloseTrans()

            ' Printing and the reset run only after the commit. An exception anywhere in the block
            ' skips them and is written to the log with the last SQL.
            Cetak_Batal_Service(TxtNoFaktur.Text)
            KoSoNg()
            RBOld.Focus()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub TxtTotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If

        If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Down arrow moves into the keterangan suggestions. TxtKet_Leave exits while that list has
    ''' focus.
    ''' </summary>
    Private Sub TxtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKet.KeyDown
        If e.KeyCode = Keys.Down Then
            LKetKecil.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter on an empty box jumps to the price. Otherwise it forces the same exact-match check as
    ''' leaving the box.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKet.Text.Trim.Length = 0 Then TxtHarga.Focus()

            TxtKet_Leave(TxtKet, e)
            LKetKecil.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Accepts only text that exactly matches a keterangan_service row. It copies the master price
    ''' into TxtHarga. An unmatched text clears both boxes and returns focus to the keterangan box.
    ''' </summary>
    Private Sub TxtKet_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKet.Leave
        If TxtKet.Text.Trim.Length = 0 Then Exit Sub
        If LKetKecil.Focused = True Then Exit Sub

        OpenConn()
        SQL = "select * from keterangan_service where kode_perusahaan = '" & KodePerusahaan & "' and keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'"
        Using MyView As SqlDataReader = Open(SQL, False)
            If MyView.Read = True Then
                TxtKet.Text = MyView.Item("keterangan")
                TxtHarga.Text = MyView.Item("harga")
                TxtHarga.Focus()
            Else
                MessageBox.Show("Keterangan tidak ditemukan . . ! !", Judul)
                TxtKet.Text = ""
                TxtHarga.Text = ""
                TxtKet.Focus()
            End If

            LKetKecil.Visible = False
        End Using

        CloseConn()
    End Sub
    ''' <summary>
    ''' Suggestions match anywhere in the text ("%text%"), unlike the prefix search used for
    ''' customers. Columns are text, price and minimum price formatted N0.
    ''' </summary>
    Private Sub TxtKet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKet.TextChanged
        If TxtKet.Text.Trim.Length = 0 Then
            LKetKecil.Visible = False
            Exit Sub
        Else
            LKetKecil.Visible = True
        End If

        OpenConn()
        Dim Lvs As New ListViewItem
        LKetKecil.Items.Clear()

        SQL = "select * from keterangan_service "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and keterangan like '%" & Replace(TxtKet.Text, "'", "''") & "%' order by keterangan"
        Using MyView As SqlDataReader = Open(SQL, False)
            Do While MyView.Read
                Lvs = LKetKecil.Items.Add(MyView.Item("keterangan"))
                Lvs.SubItems.Add(Format(MyView.Item("harga"), "N0"))
                Lvs.SubItems.Add(Format(MyView.Item("harga_minimum"), "N0"))
            Loop
        End Using

        CloseConn()
    End Sub
    ''' <summary>
    ''' Double-clicking a chosen line takes it back into the input boxes for editing and removes it
    ''' from the list. It returns only through ASK, which then re-checks duplicates and the minimum
    ''' price.
    ''' </summary>
    Private Sub LKetBesar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LKetBesar.DoubleClick
        If LKetBesar.Items.Count = 0 Then Exit Sub

        TxtKet.Text = LKetBesar.FocusedItem.Text
        TxtHarga.Text = ChangeDotToNothing(LKetBesar.FocusedItem.SubItems(1).Text)
        LKetBesar.FocusedItem.Remove()

        LKetKecil.Visible = False
        TxtKet.Focus()
        HitungAll()
    End Sub
    ''' <summary>
    ''' Adds the typed keterangan and price to LKetBesar after three checks: both boxes filled, the
    ''' text not already listed, and the price not below the master minimum. It then recomputes the
    ''' total and asks whether another line follows.
    ''' </summary>
    Private Sub ASK()
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If

        If TxtHarga.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtHarga.Focus()
            Exit Sub
        End If

        OpenConn()
        ' Stored lines are upper-case, so the comparison upper-cases the input. "poles" is caught
        ' as a duplicate of "POLES".
        For X As Integer = 0 To LKetBesar.Items.Count - 1
            If TxtKet.Text.Trim.ToUpper = LKetBesar.Items.Item(X).Text Then
                MessageBox.Show("Keterangan sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKet.Focus()
                Exit Sub
            End If
        Next

        '-----Cek Harga Minimum-----
        SQL = "Select harga_minimum from keterangan_service where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'"
        ' Texts not found in keterangan_service skip the minimum check. Normally TxtKet_Leave has
        ' already rejected such text.
        Using TBl As SqlDataReader = Open(SQL, False)
            If TBl.Read = True Then
                ' Val reads the digit-only price. Val("15000") gives 15000, which is rejected when
                ' harga_minimum is 20000.
                If CDbl(Val(TxtHarga.Text)) < TBl.Item("harga_minimum") Then
                    MessageBox.Show("Biaya service tidak boleh kurang dari harga minimum!", "Perhatian", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtHarga.Focus()
                    Exit Sub
                End If
            End If
        End Using
        CloseConn()

        ' Lines added by hand get only text and price, with no minimum-price column.
        Dim LvItem As ListViewItem = LKetBesar.Items.Add(TxtKet.Text.Trim.ToUpper)
        LvItem.SubItems.Add(Format(Val(TxtHarga.Text.Trim.ToUpper), "N0"))
        HitungAll()

        TxtKet.Text = ""
        TxtHarga.Text = ""
        ' Yes returns to the keterangan box for another line. No moves to the save button.
        Dim msqBox As String = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msqBox = Windows.Forms.DialogResult.Yes Then
            TxtKet.Focus()
        Else
            BtnSimpan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Copies the suggestion's text and price into the inputs. The line is added to LKetBesar only
    ''' when Enter is pressed in the price box, which calls ASK.
    ''' </summary>
    Private Sub LKetKecil_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LKetKecil.DoubleClick
        Dim Data As String = LKetKecil.FocusedItem.Text
        Dim Harga As String = ChangeDotToNothing(LKetKecil.FocusedItem.SubItems(1).Text)

        TxtKet.Text = Data
        TxtHarga.Text = Harga
        LKetKecil.Visible = False
        TxtHarga.Focus()
    End Sub
    ''' <summary>
    ''' Sums the price column of LKetBesar into TxtTotal with N0 formatting. Lines of 50000 and
    ''' 25000 give 75000, shown with the culture's group separator, and an empty list gives 0.
    ''' </summary>
    Sub HitungAll()
        Dim CTotal As Double = 0
        For W As Integer = 0 To LKetBesar.Items.Count - 1
            CTotal = CTotal + ChangeDotToNothing(LKetBesar.Items.Item(W).SubItems(1).Text)
        Next

        TxtTotal.Text = Format(CTotal, "N0")
    End Sub
    Private Sub LKetKecil_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LKetKecil.KeyDown
        If e.KeyCode = Keys.Enter Then LKetKecil_DoubleClick(LKetKecil, e)
    End Sub
    ''' <summary>
    ''' Enter submits the line through ASK. Digits and backspace are typed, and every other key,
    ''' Enter included, is then suppressed.
    ''' </summary>
    Private Sub TxtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHarga.KeyPress
        If e.KeyChar = Chr(13) Then ASK()

        If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtPermintaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPermintaan.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Toggles the panel of pending mobile entries. Closing it re-enables the main input group and
    ''' clears the form with KoSoNg1. Opening it lists entries for this stock owner that are neither
    ''' used nor cancelled.
    ''' </summary>
    Private Sub BtnTampil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTampil.Click
        If GroupBox2.Visible = True Then
            GroupBox2.Visible = False
            GroupBox1.Enabled = True
            KoSoNg1()
            Exit Sub
        Else
            GroupBox2.Visible = True
            Pic1.Image = Nothing
        End If

        LvHeader.Items.Clear()
        LvDetail.Items.Clear()

        OpenConn()
        SQL = "Select id,no_faktur,tanggal,jenis_customer,isnull(kode_customer,'') as kode_customer,nama,hp,"
        SQL = SQL & "kode_teknisi,permintaan from service_cepat_header "
        ' flag_pakai = 'T' excludes entries already taken over by a save, which BtnSimpan_Click
        ' marks 'Y'.
        SQL = SQL & "Where kode_so = '" & xKodeSO & "' and flag_pakai = 'T' and batal is null"
        Using MyView As SqlDataReader = Open(SQL, False)
Loop0:
            Do While MyView.Read
                Lv = LvHeader.Items.Add(MyView.Item("id"))
                Lv.SubItems.Add(MyView.Item("no_faktur"))
                Lv.SubItems.Add(Format(MyView.Item("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                Lv.SubItems.Add(MyView.Item("jenis_customer"))
                Lv.SubItems.Add(MyView.Item("nama"))
                Lv.SubItems.Add(MyView.Item("hp"))
                Lv.SubItems.Add(MyView.Item("kode_teknisi"))
                Lv.SubItems.Add(MyView.Item("permintaan"))
                Lv.SubItems.Add(MyView.Item("kode_customer"))
            Loop
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Reloads the same pending list without closing the panel, and clears the selected detail and
    ''' photo.
    ''' </summary>
    Private Sub BtnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRef.Click
        LvHeader.Items.Clear()
        LvDetail.Items.Clear()
        Pic1.Image = Nothing

        'Tampil Header Service Cepat
        OpenConn()
        SQL = "Select id,no_faktur,tanggal,jenis_customer,isnull(kode_customer,'') as kode_customer,nama,hp,"
        SQL = SQL & "kode_teknisi,permintaan from service_cepat_header "
        SQL = SQL & "Where kode_so = '" & xKodeSO & "' and flag_pakai = 'T' and batal is null"
        Using MyView As SqlDataReader = Open(SQL, False)
Loop0:
            Do While MyView.Read
                Lv = LvHeader.Items.Add(MyView.Item("id"))
                Lv.SubItems.Add(MyView.Item("no_faktur"))
                Lv.SubItems.Add(Format(MyView.Item("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                Lv.SubItems.Add(MyView.Item("jenis_customer"))
                Lv.SubItems.Add(MyView.Item("nama"))
                Lv.SubItems.Add(MyView.Item("hp"))
                Lv.SubItems.Add(MyView.Item("kode_teknisi"))
                Lv.SubItems.Add(MyView.Item("permintaan"))
                Lv.SubItems.Add(MyView.Item("kode_customer"))
            Loop
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Shows the photo and the detail lines of the clicked entry. The details fill LvDetail, which
    ''' LvHeader_DoubleClick copies into the form, so this must run before a takeover.
    ''' </summary>
    Private Sub LvHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvHeader.Click
        If LvHeader.Items.Count = 0 Then Exit Sub
        LvDetail.Items.Clear()

        OpenConn()
        Dim xIDHead As String = LvHeader.SelectedItems(0).Text
        Dim x64 As String = ""

        Try
            OpenConn()
            ' Any error while reading the photo is ignored, leaving x64 empty so the picture box
            ' is cleared.
            Dim sqlQuery As String = "SELECT foto FROM service_cepat_header WHERE id = '" & Replace(xIDHead, "'", "''") & "'"
            Using Tbl As SqlDataReader = Open(sqlQuery, False)
                If Tbl.Read Then
                    If Not IsDBNull(Tbl("foto")) Then
                        x64 = Tbl("foto").ToString()
                    End If
                End If
            End Using
        Catch ex As Exception
        End Try

        If x64 <> "" Then
            Try
                ' The photo is stored as Base64 text. Text that fails to decode or is not an image
                ' clears the picture instead of raising an error.
                Dim imageBytes As Byte() = Convert.FromBase64String(x64)
                Dim ms As New MemoryStream(imageBytes)
                Pic1.Image = Image.FromStream(ms)
                Pic1.SizeMode = PictureBoxSizeMode.Zoom
            Catch ex As Exception
                Pic1.Image = Nothing
            End Try
        Else
            Pic1.Image = Nothing
        End If

        ' Detail rows are keyed by the header id, taken from the focused item.
        SQL = "Select keterangan,harga from service_cepat_detail "
        SQL = SQL & "Where id_header = '" & Replace(LvHeader.FocusedItem.Text, "'", "''") & "'"
        Using MyView As SqlDataReader = Open(SQL, False)
LoopP:
            Do While MyView.Read
                Lv = LvDetail.Items.Add(MyView.Item("keterangan"))
                Lv.SubItems.Add(Format(MyView.Item("harga"), "N0"))
            Loop
        End Using
        CloseConn()
    End Sub


    ''' <summary>
    ''' Takes over a mobile entry. It copies the entry's fields and the detail lines already shown
    ''' in LvDetail into the form and stores the mobile id and number in LblID and LblNoFak for
    ''' saving. The main input group is then locked.
    ''' </summary>
    Private Sub LvHeader_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvHeader.DoubleClick
        If LvHeader.Items.Count = 0 Then Exit Sub

        LblID.Text = LvHeader.FocusedItem.Text
        LblNoFak.Text = LvHeader.FocusedItem.SubItems(1).Text
        ' The entry's customer type decides the mode: "LAMA" selects the old-customer option, and
        ' any other value selects new-customer mode.
        If LvHeader.FocusedItem.SubItems(3).Text.Trim.ToUpper = "LAMA" Then
            RBOld.Checked = True
        Else
            RBNew.Checked = True
        End If

        ' The category is set by text to "UMUM". It only becomes a selection if that text exists
        ' in the combo list.
        CmbKCust.Text = "UMUM"
        TxtNamaCust.Text = LvHeader.FocusedItem.SubItems(4).Text.Trim.ToUpper
        TxtHP.Text = LvHeader.FocusedItem.SubItems(5).Text
        CmbTeknisi.SelectedIndex = -1
        CmbTeknisi.Text = LvHeader.FocusedItem.SubItems(6).Text.Trim.ToUpper
        TxtPermintaan.Text = LvHeader.FocusedItem.SubItems(7).Text.Trim.ToUpper
        TxtKdCust.Text = LvHeader.FocusedItem.SubItems(8).Text.Trim.ToUpper

        ' The copied lines keep the N0-formatted price text, which HitungAll then sums.
        LKetBesar.Items.Clear()
        For K As Integer = 0 To LvDetail.Items.Count - 1
            Lv = LKetBesar.Items.Add(LvDetail.Items(K).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(K).SubItems(1).Text)
        Next

        HitungAll()

        GroupBox2.Visible = False
        LCustomer.Visible = False
        ' Locking GroupBox1 keeps the taken-over values from being edited. Closing the panel
        ' through BtnTampil unlocks it and clears the form.
        GroupBox1.Enabled = False
    End Sub

    ''' <summary>
    ''' Any date change regenerates the invoice number with the same prefix rule as KoSoNg. This
    ''' includes changes made by KoSoNg and TxtNoFaktur_Leave, which then overwrite the box with the
    ''' loaded number.
    ''' </summary>
    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
    End Sub

    ''' <summary>
    ''' Cancels a pending mobile entry by setting batal = 'Y'. The flag removes it from later
    ''' pending lists, and the row itself is not deleted.
    ''' </summary>
    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If LvHeader.Items.Count = 0 Then Exit Sub
        Dim msg1 As String = MessageBox.Show("Anda yakin akan batalkan data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msg1 = Windows.Forms.DialogResult.No Then Exit Sub
        OpenConnTrans()

        Cmd.Transaction = Cn.BeginTransaction
        SQL = "update service_cepat_header set batal = 'Y' where id = '" & Replace(LvHeader.FocusedItem.Text, "'", "''") & "'"
        ExecuteTrans(SQL, False, -1, "")
        Cmd.Transaction.Commit()

        ' The row is removed from the list only after the commit, and its details and photo are
        ' cleared with it.
        LvHeader.FocusedItem.Remove()
        LvDetail.Items.Clear()
        Pic1.Image = Nothing

        CloseTrans()
    End Sub
End Class
