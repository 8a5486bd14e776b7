' Builds and saves payment plans against a supplier's purchases. The user picks a supplier, and
' LHutang then lists that supplier's Purchase rows with lunas = 'T' and its Retur_Pembelian rows
' with flag_pakai = 'T'. Per-row discounts or amounts are set through menu items, and the checked
' rows are saved under one plan code. Each checked row is written as its own row of
' pelunasan_pembelian_rencana, so a plan is every row sharing company and kode_pp, and typing an
' existing code reloads it in update mode. LHutang columns are 0 number, 1 date, 2 due date, 3
' amount, 4 ppn, 5 percent text, 6 percent discount value, 7 nominal discount and 8 net, and every
' total is summed from column 8 of checked rows.
Imports System.Data.SqlClient
Public Class Rencana_Pelunasan_Pembelian
    ''' <summary>
    ''' Row most recently added to LHutang, shared by the loaders because each appends subitems to
    ''' the row it has just created.
    ''' </summary>
    Private Lv As ListViewItem
    ''' <summary>
    ''' Set after a successful supplier lookup so later Leave events on the supplier code box return
    ''' early instead of reloading LHutang, which would drop checks and edited discounts; only
    ''' Kosong clears it.
    ''' </summary>
    Private ByPass As Boolean
    Private Sub Rencana_Pelunasan_Pembelian_Load(ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles MyBase.Load
        ' The suggestion list keeps this fixed position; the supplier text boxes only show, hide
        ' and refill it.
        LvSupplier.Location = New Point(115, 87)
        Kosong()
        TxtKdSupplier.Focus()
    End Sub

    ''' <summary>
    ''' Returns the form to new-plan state. It is called at load, by the clear button, after save,
    ''' print and delete, and when a typed plan code is not found.
    ''' </summary>
    Private Sub Kosong()
        ByPass = False
        ' Every handler reads LHutang by these nine column indexes (0 to 8), so adding or
        ' reordering columns means updating the insert, load and discount code too.
        LHutang.Columns.Item(0).Width = 95
        LHutang.Columns.Item(1).Width = 70
        LHutang.Columns.Item(2).Width = 70
        LHutang.Columns.Item(3).Width = 80
        LHutang.Columns.Item(4).Width = 65
        LHutang.Columns.Item(5).Width = 60
        LHutang.Columns.Item(6).Width = 75
        LHutang.Columns.Item(7).Width = 60
        LHutang.Columns.Item(8).Width = 80

        ' If the date actually changes, TglPP_ValueChanged also regenerates the code; the explicit
        ' call below covers the case where the date was already today.
        TglPP.Value = Now.Date
        OpenConn()
        ' "PP" plus yyMMdd is eight characters, matching the Left(kode_pp,8) filter, so the suffix
        ' from Get_Last_Number is looked up only among codes with the same day prefix.
        TxtKodePP.Text = "PP" + Format(TglPP.Value, "yyMMdd") + _
                        Get_Last_Number("pelunasan_pembelian_rencana", "kode_pp", 2, _
                        "Kode_perusahaan", KodePerusahaan, "And", _
                        "Left(kode_pp,8)", "PP" + Format(TglPP.Value, "yyMMdd"))
        CloseConn()
        TxtKdSupplier.Text = ""
        TxtNamaSupplier.Text = ""
        TxtAlamat.Text = ""
        TxtRek.Text = ""
        LvSupplier.Visible = False
        LvSupplier.Items.Clear()
        LHutang.Items.Clear()
        ' BtnSimpan_Click compares against this exact caption to choose between inserting a new
        ' plan and deleting and reinserting an existing one.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
        TxtGTotal.Text = "0"
    End Sub
    Private Sub TglPP_KeyPress(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglPP.KeyPress
        ' Enter moves focus along date, plan code and supplier code; leaving the code box runs
        ' TxtKodePP_Leave, which may load a saved plan.
        If e.KeyChar = Chr(13) Then TxtKodePP.Focus()
    End Sub
    Private Sub TxtKodePP_KeyPress(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodePP.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdSupplier.Focus()
    End Sub
    Private Sub TxtKdSupplier_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdSupplier.KeyDown
        ' Down arrow moves into the suggestion list so a supplier can be picked with the keyboard.
        If e.KeyCode = Keys.Down Then LvSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdSupplier.KeyPress
        ' With an empty code, focus goes to the name box; the Leave call still runs but returns at
        ' once on empty text. Otherwise the lookup runs now instead of waiting for focus to move.
        If e.KeyChar = Chr(13) Then
            If TxtKdSupplier.Text.Trim.Length = 0 Then
                TxtNamaSupplier.Focus()
            End If
            TxtKdSupplier_Leave(TxtKdSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the supplier named by the code box and fills LHutang with its outstanding purchase
    ''' amounts and usable returns. It is called directly by Enter handlers and the suggestion list
    ''' as well as by the Leave event.
    ''' </summary>
    Private Sub TxtKdSupplier_Leave(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles TxtKdSupplier.Leave

        If TxtKdSupplier.Text.Trim.Length = 0 Then Exit Sub
        ' No lookup runs while the suggestion list has focus, so moving into the list with the
        ' Down key does not look up a partial code.
        If LvSupplier.Focused Then Exit Sub
        If ByPass Then Exit Sub

        Dim OK As Boolean = False
        Dim Total, Total1, Total2 As Double
        Dim I, J As Integer

        OpenConn()
        ' Single quotes in the typed code are doubled so the value stays inside its SQL string
        ' literal.
        SQL = "select * from suppliers where kode_perusahaan = '" + KodePerusahaan + "' and kode_supplier = '" + TxtKdSupplier.Text.Replace("'", "''") + "'"
        Using R As SqlDataReader = Open(SQL, False)
            If R.Read Then
                ' Assigning the text fires TxtKdSupplier_TextChanged, which shows the suggestion
                ' list again; the list is hidden once more after the reader block.
                TxtKdSupplier.Text = R.Item("kode_supplier")
                TxtNamaSupplier.Text = R.Item("nama")
                TxtAlamat.Text = R.Item("alamat")
                TxtRek.Text = R.Item("nama_bank") & " | " & R.Item("no_rek") _
                & " | " & R.Item("nama_rek")
                OK = True
                ' Marks the supplier as loaded so the real Leave event that follows a direct call,
                ' for instance when focus moves to LHutang, does not rebuild the list.
                ByPass = True
            Else
                MessageBox.Show("Kode supplier tidak ditemukan . . ! !", Judul)
                TxtKdSupplier.Text = ""
                TxtNamaSupplier.Text = ""
                TxtAlamat.Text = ""
                TxtRek.Text = ""
                TxtKdSupplier.Focus()
            End If
            LvSupplier.Visible = False
        End Using
        If OK Then
            'Faktur
            OpenConn()
            Total = 0
            Total1 = 0
            Total2 = 0
            SQL = "Select no_faktur,tanggal,tgl_jt,gtotal as total,ppn "
            SQL = SQL + "From Purchase "
            ' Only purchase numbers with "PI" at characters 7 and 8 are listed.
            SQL = SQL + "Where kode_perusahaan = '" + KodePerusahaan + "' and lunas = 'T' and substring(no_faktur,7,2) = 'PI' and "
            SQL = SQL + "kode_supplier = '" + TxtKdSupplier.Text.Replace("'", "''") + "'"
            SQL = SQL + "Order by no_faktur,tanggal"
            LHutang.Items.Clear()
            Using DS As DataSet = Binding(SQL, False)
                With DS.Tables("MyTable")
                    For I = 0 To .Rows.Count - 1
                        Lv = LHutang.Items.Add(.Rows(I).Item("no_faktur"))
                        Lv.SubItems.Add(Format(.Rows(I).Item("tanggal"), "yyyy-MM-dd"))
                        Lv.SubItems.Add(Format(.Rows(I).Item("tgl_jt"), "yyyy-MM-dd"))
                        ' Outstanding amount is gtotal less every payment already recorded for
                        ' that invoice. For example, gtotal 500,000 with 200,000 in
                        ' pelunasan_Pembelian_Details gives 300,000 in columns 3 and 8.
                        Total1 = .Rows(I).Item("total")
                        ' IsNull makes the sum 0 when the invoice has no payment rows, so Total2
                        ' stays numeric.
                        SQL = "select IsNULL(sum(bayar),0) as byr from pelunasan_Pembelian_Details where kode_perusahaan = '" + KodePerusahaan + "' and "
                        SQL = SQL + "no_faktur_beli = '" & CStr(.Rows(I).Item("no_faktur")).Replace("'", "''") & "'"
                        Using DS2 As DataSet = Binding(SQL, False)
                            With DS2.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For J = 0 To .Rows.Count - 1
                                        Total2 = Total2 + .Rows(J).Item("byr")
                                    Next
                                End If
                            End With
                        End Using
                        Lv.SubItems.Add(Format(Total1 - Total2, "N0"))
                        Lv.SubItems.Add(Format(.Rows(I).Item("ppn"), "N0"))
                        ' New rows start with no discount; the "0 %" form is what the save code
                        ' splits on the space to recover the number.
                        Lv.SubItems.Add("0 %")
                        Lv.SubItems.Add("0")
                        Lv.SubItems.Add("0")
                        Lv.SubItems.Add(Format(Total1 - Total2, "N0"))
                        Total = Total + (Total1 - Total2)
                        ' Total2 is reset per invoice so payments of one invoice are not
                        ' subtracted from the next.
                        Total2 = 0
                    Next
                End With
            End Using
            'Retur
            Total1 = 0
            Total2 = 0
            SQL = "Select no_retur_beli,tanggal,gtotal as total,ppn "
            SQL = SQL + "From Retur_Pembelian "
            SQL = SQL + "Where kode_perusahaan = '" + KodePerusahaan + "' and flag_pakai = 'T' and "
            SQL = SQL + "kode_supplier = '" + TxtKdSupplier.Text.Replace("'", "''") + "' "
            SQL = SQL + "Order by no_retur_beli,tanggal"
            Using DS1 As DataSet = Binding(SQL, False)
                With DS1.Tables("MyTable")
                    For J = 0 To .Rows.Count - 1
                        Lv = LHutang.Items.Add(.Rows(J).Item("no_retur_beli"))
                        Lv.SubItems.Add(Format(.Rows(J).Item("tanggal"), "yyyy-MM-dd"))
                        ' Returns have no due date; the blank cell is saved as NULL through
                        ' CekTglKosong.
                        Lv.SubItems.Add("")
                        ' Return amounts are negated so they reduce the total. A return of 75,000
                        ' shows as -75,000, and with the 300,000 invoice above the total becomes
                        ' 225,000.
                        Total1 = -.Rows(J).Item("total")
                        Lv.SubItems.Add(Format(Total1, "N0"))
                        Lv.SubItems.Add(Format(.Rows(J).Item("ppn"), "N0"))
                        Lv.SubItems.Add("0 %")
                        Lv.SubItems.Add("0")
                        Lv.SubItems.Add("0")
                        Lv.SubItems.Add(Format(Total1, "N0"))
                        Total = Total + Total1
                    Next
                End With
            End Using
            ' This total covers every listed row although none is checked yet; the first check or
            ' uncheck replaces it with the sum of checked rows only.
            TxtGTotal.Text = Format(Total, "N0")
        End If
        CloseConn()
        LHutang.Focus()
    End Sub

    Private Sub TxtKdSupplier_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles TxtKdSupplier.TextChanged
        ' Refills the suggestion list with up to 15 suppliers whose code starts with the typed
        ' text, ordered by code; an empty box just hides the list.
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            LvSupplier.Visible = False
        Else
            LvSupplier.Visible = True
            OpenConn()
            Dim Lv As New ListViewItem
            LvSupplier.Items.Clear()
            SQL = "select top 15 * from suppliers where kode_perusahaan = '" + KodePerusahaan + "' and kode_supplier like '" + TxtKdSupplier.Text.Replace("'", "''") + "%' order by kode_supplier"
            Using R As SqlDataReader = Open(SQL, False)
                While R.Read
                    Lv = LvSupplier.Items.Add(R.Item("kode_supplier"))
                    Lv.SubItems.Add(R.Item("nama"))
                End While
            End Using
            CloseConn()
        End If
    End Sub


    Private Sub TxtNamaSupplier_KeyDown(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaSupplier.KeyDown
        If e.KeyCode = Keys.Down Then LvSupplier.Focus()
    End Sub

    Private Sub TxtNamaSupplier_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the name box runs the lookup on whatever is in the code box, not on the
            ' typed name; a supplier is normally chosen from the suggestion list first.
            TxtKdSupplier_Leave(TxtNamaSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub
    Private Sub TxtNamaSupplier_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles TxtNamaSupplier.TextChanged
        ' Same as the code search, but it matches the typed text anywhere in the name and orders
        ' by name.
        If TxtNamaSupplier.Text.Trim.Length = 0 Then
            LvSupplier.Visible = False
        Else
            LvSupplier.Visible = True
            OpenConn()
            Dim Lv As New ListViewItem
            LvSupplier.Items.Clear()
            SQL = "select top 15 * from suppliers where kode_perusahaan = '" + KodePerusahaan + "' and nama like '%" + TxtNamaSupplier.Text.Replace("'", "''") + "%' order by nama"
            Using R As SqlDataReader = Open(SQL, False)
                While R.Read
                    Lv = LvSupplier.Items.Add(R.Item("kode_supplier"))
                    Lv.SubItems.Add(R.Item("nama"))
                End While
            End Using
            CloseConn()
        End If
    End Sub

    Private Sub LvSupplier_DoubleClick(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles LvSupplier.DoubleClick
        ' The chosen code is copied into the code box and the supplier loader is called directly.
        ' Because ByPass is still set after an earlier successful lookup, that call returns early
        ' until Kosong clears it.
        If LvSupplier.FocusedItem Is Nothing Then Exit Sub
        Dim Kode As String = LvSupplier.FocusedItem.Text
        TxtKdSupplier.Text = Kode
        LvSupplier.Visible = False
        TxtKdSupplier_Leave(LvSupplier, e)
    End Sub

    Private Sub LvSupplier_KeyDown(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvSupplier.KeyDown
        ' Enter in the suggestion list behaves like a double-click.
        If e.KeyCode = Keys.Enter Then LvSupplier_DoubleClick(LvSupplier, e)
    End Sub


    ''' <summary>
    ''' Both branches recompute the grand total from scratch as the sum of column 8 over checked
    ''' rows. For example, rows of 300,000 and -75,000 both checked give 225,000.
    ''' </summary>
    Private Sub LHutang_ItemChecked(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles LHutang.ItemChecked
        Dim Total As Double
        Dim I As Integer
        If e.Item.Checked Then
            Total = 0
            For I = 0 To LHutang.Items.Count - 1
                If LHutang.Items(I).Checked Then
                    Total = Total + ChangeDotToNothing(LHutang.Items(I).SubItems(8).Text)
                End If
            Next
            TxtGTotal.Text = Format(Total, "N0")
        Else
            Total = 0
            For I = 0 To LHutang.Items.Count - 1
                If LHutang.Items(I).Checked Then
                    Total = Total + ChangeDotToNothing(LHutang.Items(I).SubItems(8).Text)
                End If
            Next
            TxtGTotal.Text = Format(Total, "N0")
        End If
    End Sub

    Private Sub BtnKosong_Click(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles BtnKosong.Click
        Kosong()
        TxtKdSupplier.Focus()
    End Sub
    Private Sub BtnKeluar_Click(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saving needs a plan code, at least one listed row, at least one checked row and a
    ''' non-negative total before asking for confirmation.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKodePP.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode payment plan harus diisi . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKodePP.Focus()
            Exit Sub
        End If
        If LHutang.Items.Count = 0 Then
            MessageBox.Show("Belum ada faktur yang akan disimpan . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdSupplier.Focus()
            Exit Sub
        End If
        Dim Msg, Cari As String
        Dim I, J As Integer
        Cari = ""
        ' One character per row, "1" for checked; for three rows with only the middle one checked
        ' this gives "010", and the search for "1" tests that something is checked.
        For I = 0 To LHutang.Items.Count - 1
            If LHutang.Items(I).Checked Then
                Cari = Cari + "1"
            Else
                Cari = Cari + "0"
            End If
        Next
        If InStr(Cari, "1", CompareMethod.Text) = 0 Then
            MessageBox.Show("Anda belum mencentang salah satu faktur . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LHutang.Focus()
            Exit Sub
        End If
        ' Checked returns alone, or returns larger than the checked invoices, make the total
        ' negative and are refused here.
        If ChangeDotToNothing(TxtGTotal.Text) < 0 Then
            MessageBox.Show("Total tidak boleh kurang dari nol . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LHutang.Focus()
            Exit Sub
        End If
        Msg = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, _
              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        Try
            ' All inserts, or the delete and reinserts, run in one transaction on the shared Cn
            ' and Cmd, committed only after every statement has run.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            If BtnSimpan.Text = "&Simpan" Then
                ' In new mode the code is generated again just before inserting, so it reflects
                ' rows saved since the form was cleared.
                TxtKodePP.Text = "PP" + Format(TglPP.Value, "yyMMdd") + _
                                    Get_Last_Number("pelunasan_pembelian_rencana", "kode_pp", 2, _
                                    "Kode_perusahaan", KodePerusahaan, "And", _
                                    "Left(kode_pp,8)", "PP" + Format(TglPP.Value, "yyMMdd"))
                For I = 0 To LHutang.Items.Count - 1
                    If LHutang.Items(I).Checked Then
                        ' Column 5 holds text such as "10 %"; splitting on the space leaves "10"
                        ' in xSplit(0) for persen_diskon.
                        xSplit = LHutang.Items(I).SubItems(5).Text.Split(" ")
                        'Simpan Details saja
                        SQL = "Insert Into pelunasan_pembelian_rencana(kode_perusahaan,kode_pp,tanggal,no_faktur,tgl_faktur,tgl_jt,nilai_faktur,ppn,"
                        SQL = SQL + "Kode_supplier,persen_diskon,nilai_persen_diskon,nominal_diskon)"
                        ' The values follow the insert column list: columns 0 to 4 give number,
                        ' date, due date, amount and ppn, then the supplier, percent, percent
                        ' discount value and nominal discount. Numbers are passed through
                        ' ChangeDotToNothing to undo the N0 formatting.
                        SQL = SQL & "Values('" & _
                        KodePerusahaan & "','" & _
                        TxtKodePP.Text.ToUpper.Replace("'", "''") & "','" & _
                        Format(TglPP.Value, "yyyy-MM-dd") & "','" & _
                        LHutang.Items(I).Text.Replace("'", "''") & "','" & _
                        LHutang.Items(I).SubItems(1).Text.Replace("'", "''") & "'," & _
                        CekTglKosong(LHutang.Items(I).SubItems(2).Text) & ",'" & _
                        ChangeDotToNothing(LHutang.Items(I).SubItems(3).Text) & "','" & _
                        ChangeDotToNothing(LHutang.Items(I).SubItems(4).Text) & "','" & _
                        TxtKdSupplier.Text.ToUpper.Replace("'", "''") & "','" & _
                        ChangeDotToNothing(xSplit(0).Trim) & "','" & _
                        ChangeDotToNothing(LHutang.Items(I).SubItems(6).Text) & "','" & _
                        ChangeDotToNothing(LHutang.Items(I).SubItems(7).Text) & "')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next
            Else
                'Hapus Header n Details
                SQL = "Delete From pelunasan_pembelian_rencana where kode_perusahaan = '" + KodePerusahaan + "' and kode_pp = '" + _
                TxtKodePP.Text.Replace("'", "''") + "'"
                ' In update mode every saved row of the plan is deleted first and only the checked
                ' rows are reinserted, so unchecking a row removes it from the plan.
                ExecuteTrans(SQL, False, -1, "")
                For J = 0 To LHutang.Items.Count - 1
                    If LHutang.Items(J).Checked Then
                        xSplit = LHutang.Items(J).SubItems(5).Text.Split(" ")
                        'Simpan Details saja
                        SQL = "Insert Into pelunasan_pembelian_rencana(kode_perusahaan,kode_pp,tanggal,no_faktur,tgl_faktur,tgl_jt,nilai_faktur,ppn,"
                        SQL = SQL + "Kode_supplier,persen_diskon,nilai_persen_diskon,nominal_diskon)"
                        SQL = SQL & "Values('" & _
                        KodePerusahaan & "','" & _
                        TxtKodePP.Text.ToUpper.Replace("'", "''") & "','" & _
                        Format(TglPP.Value, "yyyy-MM-dd") & "','" & _
                        LHutang.Items(J).Text.Replace("'", "''") & "','" & _
                        LHutang.Items(J).SubItems(1).Text.Replace("'", "''") & "'," & _
                        CekTglKosong(LHutang.Items(J).SubItems(2).Text) & ",'" & _
                        ChangeDotToNothing(LHutang.Items(J).SubItems(3).Text) & "','" & _
                        ChangeDotToNothing(LHutang.Items(J).SubItems(4).Text) & "','" & _
                        TxtKdSupplier.Text.ToUpper.Replace("'", "''") & "','" & _
                        ChangeDotToNothing(xSplit(0).Trim) & "','" & _
                        ChangeDotToNothing(LHutang.Items(J).SubItems(6).Text) & "','" & _
                        ChangeDotToNothing(LHutang.Items(J).SubItems(7).Text) & "')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next
            End If
            ' Printing happens after commit but before CloseTrans because Cetak reads through
            ' BindingTrans on the still-open transaction connection.
            Cmd.Transaction.Commit()
            'CETAK
            Cetak(TxtKodePP.Text)
            CloseTrans()
            Kosong()
            TxtKdSupplier.Focus()
            Print_Form.Focus()
        Catch ex As Exception
            ' On any failure the transaction connection is closed, the error is logged with the
            ' sender and shown, and the form keeps its contents so the user can retry.
            CloseTrans()
            WriteLog("[!!!] " + sender.ToString() + " " + ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A date cell as an SQL value: NULL when blank (a return has no due date), else the quoted
    ''' yyyy-MM-dd text.
    ''' </summary>
    Private Function CekTglKosong(ByVal Tanggal As String) As String
        If Tanggal.Trim.Length = 0 Then Return "NULL"
        Return "'" & Tanggal.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Shows the plan report in Print_Form if at least one row exists for the code. The record
    ''' selection formula restricts the report to this company and code, and the Terbilang parameter
    ''' is filled from the on-screen grand total.
    ''' </summary>
    Private Sub Cetak(ByVal KodePP As String)
        SQL = "select top 1 kode_perusahaan from pelunasan_pembelian_rencana where kode_perusahaan = '" + KodePerusahaan + "' and "
        SQL = SQL + "kode_pp = '" + KodePP.Replace("'", "''") + "'"
        Using DS As DataSet = BindingTrans(SQL, False)
            If DS.Tables("MyTable").Rows.Count <> 0 Then
                Dim Report As New Rencana_Pelunasan_Pembelian_Rpt
                Dim DSy As CrystalDecisions.Shared.ParameterDiscreteValue
                Dim ParamFields As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                Dim ParamField As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                Dim ParamValues As CrystalDecisions.Shared.ParameterValues
                With Print_Form
                    Report.SetDataSource(DS)
                    Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    CRSF = "{pelunasan_pembelian_rencana.Kode_Perusahaan} = '" + KodePerusahaan + "' and {pelunasan_pembelian_rencana.Kode_PP} = '" + KodePP.Replace("'", "''") + "'"
                    Report.RecordSelectionFormula = CRSF
                    Report.SummaryInfo.ReportTitle = ""
                    'Terbilang
                    ParamFields = Report.DataDefinition.ParameterFields
                    ParamField = ParamFields("Terbilang")
                    ParamValues = ParamField.CurrentValues
                    DSy = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ' The amount comes from TxtGTotal, so the form must still hold the plan's
                    ' total when this runs; both callers call Kosong only afterwards.
                    DSy.Value = SayRupiah(CStr(ChangeDotToNothing(TxtGTotal.Text)), True)
                    ParamValues.Add(DSy)
                    ParamField.ApplyCurrentValues(ParamValues)
                    ' The suffix is added only once, so printing repeatedly does not keep
                    ' lengthening the window title.
                    If Not .Text.EndsWith(" | Rencana Pelunasan Hutang") Then .Text = .Text & " | Rencana Pelunasan Hutang"
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Looks up a typed plan code. If rows exist, the supplier details and every saved row are
    ''' loaded, and the form switches to update mode; otherwise it resets to a new plan.
    ''' </summary>
    Private Sub TxtKodePP_Leave(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles TxtKodePP.Leave

        If TxtKodePP.Text.Trim.Length = 0 Then Exit Sub
        Dim I As Integer
        OpenConn()
        SQL = "SELECT dbo.Pelunasan_Pembelian_Rencana.*, dbo.Suppliers.Nama, dbo.Suppliers.Alamat, dbo.Suppliers.Nama_Bank, dbo.Suppliers.No_Rek, dbo.Suppliers.Nama_Rek "
        SQL = SQL + "FROM dbo.Pelunasan_Pembelian_Rencana INNER JOIN "
        SQL = SQL + "dbo.Suppliers ON dbo.Pelunasan_Pembelian_Rencana.Kode_Perusahaan = dbo.Suppliers.Kode_Perusahaan AND "
        SQL = SQL + "dbo.Pelunasan_Pembelian_Rencana.Kode_Supplier = dbo.Suppliers.Kode_Supplier "
        SQL = SQL + "WHERE dbo.Pelunasan_Pembelian_Rencana.Kode_Perusahaan = '" + KodePerusahaan + "' and dbo.Pelunasan_Pembelian_Rencana.Kode_PP = '" + _
        TxtKodePP.Text.Replace("'", "''") + "'"
        Using R As SqlDataReader = Open(SQL, False)
            ' The first row supplies the header fields and the first list row; the While loop
            ' below adds the rest, because this Read has already consumed row one.
            If R.Read Then
                TglPP.Value = CDate(R.Item("tanggal"))
                TxtKodePP.Text = R.Item("kode_pp")
                TxtKodeVoucher.Text = CekNULL(R("kode_voucher"))
                TxtKdSupplier.Text = R.Item("kode_supplier")
                TxtNamaSupplier.Text = R.Item("nama")
                TxtAlamat.Text = R.Item("alamat")
                TxtRek.Text = R.Item("nama_bank") & " | " & R.Item("no_rek") & " | " & R.Item("nama_rek")
                LHutang.Items.Clear()
                Lv = LHutang.Items.Add(R.Item("no_faktur"))
                Lv.SubItems.Add(Format(R.Item("tgl_faktur"), "yyyy-MM-dd"))
                ' Return rows were saved with a NULL due date and come back as a blank cell.
                If IsDBNull(R.Item("tgl_jt")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(R.Item("tgl_jt"), "yyyy-MM-dd"))
                End If
                Lv.SubItems.Add(Format(R.Item("nilai_faktur"), "N0"))
                Lv.SubItems.Add(Format(R.Item("ppn"), "N0"))
                Lv.SubItems.Add(Format(R.Item("persen_diskon"), "N0") + " %")
                Lv.SubItems.Add(Format(R.Item("nilai_persen_diskon"), "N0"))
                Lv.SubItems.Add(Format(R.Item("nominal_diskon"), "N0"))
                ' Net is amount less both discounts, with ppn not subtracted, the same formula the
                ' discount menu items use. For example, 1,000,000 less 100,000 and 50,000 gives
                ' 850,000.
                Lv.SubItems.Add(Format(R.Item("nilai_faktur") - R.Item("nilai_persen_diskon") - R.Item("nominal_diskon"), "N0"))
                While R.Read
                    Lv = LHutang.Items.Add(R.Item("no_faktur"))
                    Lv.SubItems.Add(Format(R.Item("tgl_faktur"), "yyyy-MM-dd"))
                    If IsDBNull(R.Item("tgl_jt")) Then
                        Lv.SubItems.Add("")
                    Else
                        Lv.SubItems.Add(Format(R.Item("tgl_jt"), "yyyy-MM-dd"))
                    End If
                    Lv.SubItems.Add(Format(R.Item("nilai_faktur"), "N0"))
                    Lv.SubItems.Add(Format(R.Item("ppn"), "N0"))
                    Lv.SubItems.Add(Format(R.Item("persen_diskon"), "N0") + " %")
                    Lv.SubItems.Add(Format(R.Item("nilai_persen_diskon"), "N0"))
                    Lv.SubItems.Add(Format(R.Item("nominal_diskon"), "N0"))
                    Lv.SubItems.Add(Format(R.Item("nilai_faktur") - R.Item("nilai_persen_diskon") - R.Item("nominal_diskon"), "N0"))
                End While
                For I = 0 To LHutang.Items.Count - 1
                    ' Each check fires LHutang_ItemChecked, so the grand total is rebuilt from the
                    ' loaded net values.
                    LHutang.Items(I).Checked = True
                Next
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
                BtnCetak.Enabled = True
                ' Setting the supplier code and name fired their TextChanged handlers, which
                ' showed the suggestion list; it is hidden again here.
                LvSupplier.Visible = False
                LHutang.Focus()
            Else
                ' An unknown code resets the form, which also replaces the typed code with a
                ' freshly generated one.
                Kosong()
                TxtKdSupplier.Focus()
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Deletes every row of the current plan code in one transaction, then resets the form.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Msg As String
        Msg = MessageBox.Show("Anda yakin akan menghapus data ini . . ? ?", Judul, _
              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbYes Then
            Try
                OpenConnTrans()
                Cmd.Transaction = Cn.BeginTransaction
                ExecuteTrans("delete from Pelunasan_Pembelian_Rencana where kode_perusahaan = '" + KodePerusahaan + "' and kode_pp = '" + _
                      TxtKodePP.Text.Replace("'", "''") + "'", False, -1, "")
                Cmd.Transaction.Commit()
                CloseTrans()
                Kosong()
                TxtKdSupplier.Focus()
            Catch ex As Exception
                CloseTrans()
                WriteLog("[!!!] " + sender.ToString() + " " + ex.Message)
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub LHutang_KeyPress(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LHutang.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub
    ''' <summary>
    ''' Sets a percentage discount on the focused row. Rows with "RB" at characters 7 and 8 are left
    ''' unchanged, and an empty or non-numeric input changes nothing.
    ''' </summary>
    Private Sub PersenDiskonToolStripMenuItem_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles PersenDiskonToolStripMenuItem.Click
        If LHutang.Items.Count = 0 Then Exit Sub
        If Mid(LHutang.FocusedItem.Text, 7, 2) = "RB" Then Exit Sub
        Dim PersenDiskon As String
        Dim Total As Double
        Dim I As Integer
        PersenDiskon = InputBox("Input nilai persen diskon . . ! !")
        If PersenDiskon = "" Then Exit Sub
        If Not (IsNumeric(PersenDiskon)) Then
            MessageBox.Show("Nilai yang anda input harus angka . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        LHutang.FocusedItem.SubItems(5).Text = Format(Val(PersenDiskon), "N0") + " %"
        ' The discount is a percentage of column 3. For example, 10 on 1,000,000 gives 100,000,
        ' and with a nominal discount of 50,000 the net becomes 850,000.
        LHutang.FocusedItem.SubItems(6).Text = Format(Val(PersenDiskon) * ChangeDotToNothing(LHutang.FocusedItem.SubItems(3).Text) / 100, "N0")
        LHutang.FocusedItem.SubItems(8).Text = _
        Format(ChangeDotToNothing(LHutang.FocusedItem.SubItems(3).Text) - _
         ChangeDotToNothing(LHutang.FocusedItem.SubItems(6).Text) - _
         ChangeDotToNothing(LHutang.FocusedItem.SubItems(7).Text), "N0")
        Total = 0
        For I = 0 To LHutang.Items.Count - 1
            If LHutang.Items(I).Checked Then
                Total = Total + ChangeDotToNothing(LHutang.Items(I).SubItems(8).Text)
            End If
        Next
        TxtGTotal.Text = Format(Total, "N0")
    End Sub

    ''' <summary>
    ''' Sets a fixed discount amount on the focused row and recomputes its net and the grand total,
    ''' with the same row and input checks as the percentage item.
    ''' </summary>
    Private Sub NominalDiskonToolStripMenuItem_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles NominalDiskonToolStripMenuItem.Click
        If LHutang.Items.Count = 0 Then Exit Sub
        If Mid(LHutang.FocusedItem.Text, 7, 2) = "RB" Then Exit Sub
        Dim NominalDiskon As String
        Dim Total As Double
        Dim I As Integer
        NominalDiskon = InputBox("Input nilai persen diskon . . ! !")
        If NominalDiskon = "" Then Exit Sub
        If Not (IsNumeric(NominalDiskon)) Then
            MessageBox.Show("Nilai yang anda input harus angka . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Column 6 is kept, so a percentage discount and a nominal discount both reduce the net.
        LHutang.FocusedItem.SubItems(7).Text = Format(Val(NominalDiskon), "N0")
        LHutang.FocusedItem.SubItems(8).Text = _
        Format(ChangeDotToNothing(LHutang.FocusedItem.SubItems(3).Text) - _
         ChangeDotToNothing(LHutang.FocusedItem.SubItems(6).Text) - _
         ChangeDotToNothing(LHutang.FocusedItem.SubItems(7).Text), "N0")
        Total = 0
        For I = 0 To LHutang.Items.Count - 1
            If LHutang.Items(I).Checked Then
                Total = Total + ChangeDotToNothing(LHutang.Items(I).SubItems(8).Text)
            End If
        Next
        TxtGTotal.Text = Format(Total, "N0")
    End Sub
    ''' <summary>
    ''' Prints the plan whose code is in the box, then resets the form.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles BtnCetak.Click
        OpenConn()
        Cetak(TxtKodePP.Text)
        CloseConn()
        Kosong()
        TxtKdSupplier.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Picking another date regenerates the plan code with that day's prefix, replacing whatever
    ''' code was shown.
    ''' </summary>
    Private Sub TglPP_ValueChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles TglPP.ValueChanged
        OpenConn()
        TxtKodePP.Text = "PP" + Format(TglPP.Value, "yyMMdd") + _
                        Get_Last_Number("pelunasan_pembelian_rencana", "kode_pp", 2, _
                        "Kode_perusahaan", KodePerusahaan, "And", _
                        "Left(kode_pp,8)", "PP" + Format(TglPP.Value, "yyMMdd"))
        CloseConn()
    End Sub

    ''' <summary>
    ''' Replaces the focused row's amount with the amount to pay now and recomputes its net and the
    ''' grand total.
    ''' </summary>
    Private Sub BayarSebagianHutangToolStripMenuItem_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles BayarSebagianHutangToolStripMenuItem.Click
        If LHutang.Items.Count = 0 Then Exit Sub
        If Mid(LHutang.FocusedItem.Text, 7, 2) = "RB" Then Exit Sub
        Dim Bayar As String
        Dim Total As Double
        Dim I As Integer
        Bayar = InputBox("Input nilai hutang yang akan dibayar . . ! !")
        If Bayar = "" Then Exit Sub
        If Not (IsNumeric(Bayar)) Then
            MessageBox.Show("Nilai yang anda input harus angka . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Only column 3 changes; the percent discount value in column 6 keeps its earlier figure.
        ' For example, paying 400,000 on a row with 100,000 and 50,000 of discounts gives a net of
        ' 250,000.
        LHutang.FocusedItem.SubItems(3).Text = Format(Val(Bayar), "N0")
        LHutang.FocusedItem.SubItems(8).Text = _
        Format(ChangeDotToNothing(LHutang.FocusedItem.SubItems(3).Text) - _
         ChangeDotToNothing(LHutang.FocusedItem.SubItems(6).Text) - _
         ChangeDotToNothing(LHutang.FocusedItem.SubItems(7).Text), "N0")
        Total = 0
        For I = 0 To LHutang.Items.Count - 1
            If LHutang.Items(I).Checked Then
                Total = Total + ChangeDotToNothing(LHutang.Items(I).SubItems(8).Text)
            End If
        Next
        TxtGTotal.Text = Format(Total, "N0")
    End Sub
End Class
