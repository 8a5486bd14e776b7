' Resets and drives a sales-payment entry form. On load or refresh it builds the next payment
' number, loads the user's payment methods and clears every list and total. A search in the lookup
' panel lists open invoices with their outstanding balances, followed by unused returns shown as
' negative amounts. Double-clicking a row copies its number into the invoice box, hides the panel
' and hands off to TxtNoFaktur_Leave. Enter moves focus along a fixed chain of fields, and some
' amount boxes accept only digits and backspace.
Partial Public Class Pelunasan_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kosong runs before the focus call, so the form opens with a fresh payment number and empty
    ''' lists.
    ''' </summary>
    Private Sub Pelunasan_Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        TxtKeterangan.Focus()
    End Sub

    ''' <summary>
    ''' Puts the form back into its blank entry state; Refresh calls it too. The connection is
    ''' opened only around the numbering and payment-method queries and is closed before the
    ''' controls are cleared.
    ''' </summary>
    Private Sub Kosong()
        Dim Poin As Point

        ' The lookup panel gets a fixed position and stays hidden until F1 is pressed in the
        ' invoice box.
        Poin.X = 13
        Poin.Y = 102
        GPiutang.Location = Poin
        GPiutang.Visible = False

        SisaNian = 0

        ' LPiutang gets five column widths, one for each of the five values the search adds per
        ' row: number, date, customer text, amount and PPN flag.
        LPiutang.Columns(0).Width = 112
        LPiutang.Columns(1).Width = 97
        LPiutang.Columns(2).Width = 200
        LPiutang.Columns(3).Width = 95
        LPiutang.Columns(4).Width = 58

        LFaktur.Columns(0).Width = 90
        LFaktur.Columns(1).Width = 90
        LFaktur.Columns(2).Width = 200
        LFaktur.Columns(3).Width = 80
        LFaktur.Columns(4).Width = 50
        LFaktur.Columns(5).Width = 80
        LFaktur.Columns(6).Width = 80
        LFaktur.Columns(7).Width = 80
        LFaktur.Columns(8).Width = 80
        LFaktur.Columns(9).Width = 80

        LPembayaran.Columns(0).Width = 130
        LPembayaran.Columns(1).Width = 90
        LPembayaran.Columns(2).Width = 90
        LPembayaran.Columns(3).Width = 180
        LPembayaran.Columns(4).Width = 80

        TglVal.Value = Now.Date
        TxtKeterangan.Text = ""
        TxtNoFakCari.Text = ""

        Call OpenConn()

        ' The number is six date digits from TglVal plus "VJ", then a suffix from Get_Last_Number
        ' over this company's rows whose first eight characters equal that prefix. TglVal must be
        ' set before this line, because the prefix comes from it.
        TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VJ" & General_Class.Get_Last_Number("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VJ")

        ' Clearing first stops repeated refreshes from duplicating entries. Only methods linked to
        ' the current user in users_cara_bayar for this company are listed, and quotes in the user
        ' ID are doubled.
        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & Replace(UserID, "'", "''") & "' order by a.cara_bayar"
        Using rs As System.Data.SqlClient.SqlDataReader = Open(SQL, False)
            Do While rs.Read
                ' Each entry is built as "method | account | charge", with the charge formatted N2
                ' (two decimals).
                CmbCB.Items.Add(rs("cara_bayar") & " | " & rs("kode_account") & " | " & Format(rs("charge"), "N2"))
            Loop
        End Using

        Call CloseConn()

        ' In the blank state the PPN checkbox is disabled and unchecked.
        ChkPPN.Enabled = False
        ChkPPN.Checked = False
        TxtNoFaktur.Text = ""
        TglFaktur.Value = Now.Date
        TxtCustomer.Text = ""
        TxtNilai.Text = "0"
        TxtPDiskon.Text = "0"
        TxtNDiskon.Text = "0"
        TxtNominal.Text = "0"
        TxtSisa.Text = "0"
        TxtBayar.Text = "0"
        LblBayar.Text = "0"
        LFaktur.Items.Clear()
        LPembayaran.Items.Clear()
        LPiutang.Items.Clear()

        TxtTPiutang.Text = "0"

        TxtTBayar.Text = "0"
        TglBayar.Value = Now.Date
        TxtJumlah.Text = "0"
        TxtCharge.Text = "0"
        TxtKet.Text = ""

        ' The item texts are pasted into the search SQL as column names, so they must match the
        ' table columns exactly; index 2 (Nama) is the default.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("No_Faktur")
        CmbKolom.Items.Add("Kode_Customer")
        CmbKolom.Items.Add("Nama")
        CmbKolom.SelectedIndex = 2
        TxtValue.Text = ""

        ' The ampersand makes S the access key of the save button; delete stays disabled in the
        ' blank state.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
    End Sub

    ''' <summary>
    ''' Hides the lookup panel without picking anything.
    ''' </summary>
    Private Sub BtnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTutup.Click
        GPiutang.Visible = False
    End Sub

    ''' <summary>
    ''' F1 opens the lookup panel and moves the cursor to its search box.
    ''' </summary>
    Private Sub TxtNoFaktur_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNoFaktur.KeyDown
        If e.KeyCode = Keys.F1 Then
            GPiutang.Visible = True
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        TxtKeterangan.Focus()
    End Sub

    ''' <summary>
    ''' Enter chain: TglVal to TxtNoVal to TxtNoFaktur to TxtPDiskon to TxtNominal to TxtBayar; a
    ''' second chain runs CmbCB to TglBayar to TxtJumlah to TxtKet.
    ''' </summary>
    Private Sub TglVal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglVal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoVal.Focus()
        End If
    End Sub

    Private Sub TxtNoVal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoVal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoFaktur.Focus()
        End If
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPDiskon.Focus()
        End If
    End Sub

    Private Sub TxtPDiskon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPDiskon.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNominal.Focus()
        End If

        ' And binds tighter than Or, so a key passes only if it is 0-9 (codes 48-57) or backspace
        ' (8). Anything else becomes Chr(0) and is dropped, so typing "." or "-" does nothing.
        ' Enter is also dropped here after focus has moved.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBayar.Focus()
        End If

        ' Same digit-and-backspace filter as the discount box.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            TglBayar.Focus()
        End If
    End Sub

    Private Sub TglBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglBayar.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJumlah.Focus()
        End If
    End Sub

    Private Sub TxtJumlah_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJumlah.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If

        ' Same digit-and-backspace filter as the other amount boxes.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The Up arrow jumps from the search text into the result list.
    ''' </summary>
    Private Sub TxtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtValue.KeyDown
        If e.KeyCode = Keys.Up Then
            LPiutang.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the search: first open invoices, then unused returns, both on one connection.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            Call OpenConn()

            Dim Bayar As Double
            Dim Total As Double = 0
            Bayar = 0

            ' Only this company's invoices with flag_lunas = 'T' are fetched.
            SQL = "Select a.no_faktur,a.tanggal,a.flag_ppn,c.kode_kategori,c.kode_customer,c.nama,c.kode_account_piutang,a.ppn,a.gtotal as total "
            SQL = SQL & "From Penjualan as a inner join customers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL & "a.kode_kategori = c.kode_kategori and a.kode_customer = c.kode_customer "
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.flag_lunas = 'T' and "

            ' Index 0 filters on the invoice alias a; indexes 1 and 2 filter on the customer alias
            ' c. The typed value is matched as a substring with LIKE '%value%', and its quotes are
            ' doubled.
            Select Case CmbKolom.SelectedIndex
                Case 0
                    SQL = SQL & "a." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
                Case 1 To 2
                    SQL = SQL & "c." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            End Select

            SQL = SQL & "Order by a.no_faktur"

            ' The list is cleared once before both queries, so returns are appended below the
            ' invoices.
            LPiutang.Items.Clear()
            Using rs As DataSet = Binding(SQL, False)
                With rs.Tables("MyTable")
                    For i As Integer = 0 To .Rows.Count - 1
                        Lv = LPiutang.Items.Add(.Rows(i).Item("no_faktur"))
                        Lv.SubItems.Add(Format(.Rows(i).Item("tanggal"), "dd-MMM-yyyy"))
                        ' The customer column joins name, category, customer code and receivable
                        ' account with " | ", passing the account through CekNULL.
                        Lv.SubItems.Add(.Rows(i).Item("nama") & " | " & .Rows(i).Item("kode_kategori") & " | " & .Rows(i).Item("kode_customer") & " | " & General_Class.CekNULL(.Rows(i).Item("kode_account_piutang")))
                        Total = .Rows(i).Item("total")
                        ' Sums the payments already recorded against this invoice. IsNULL returns
                        ' 0 when there are none, so the query still yields one row.
                        SQL = "select IsNULL(sum(bayar),0) as byr from pelunasan_penjualan_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "no_faktur_jual = '" & Replace(.Rows(i).Item("no_faktur").ToString(), "'", "''") & "'"
                        Using rs2 As DataSet = Binding(SQL, False)
                            If rs2.Tables("MyTable").Rows.Count <> 0 Then
                                For j As Integer = 0 To rs2.Tables("MyTable").Rows.Count - 1
                                    Bayar = Bayar + rs2.Tables("MyTable").Rows(j).Item("byr")
                                Next
                            End If
                        End Using

                        ' The balance is the invoice total minus the amount paid. For example,
                        ' 1,000,000 with 400,000 paid shows "600,000": N0 gives thousand
                        ' separators and no decimals.
                        Lv.SubItems.Add(Format(Total - Bayar, "N0"))
                        Lv.SubItems.Add(.Rows(i).Item("flag_ppn"))

                        ' Bayar is reset so one invoice's payments are not carried into the next
                        ' row.
                        Bayar = 0
                    Next
                End With
            End Using

            ' Both totals are reset before the returns query.
            Total = 0
            Bayar = 0

            ' Returns with flag_pakai = 'T' are fetched, filtered by the same column choice and
            ' typed value.
            SQL = "Select a.no_retur_jual,a.tanggal,a.flag_ppn,c.kode_kategori,c.kode_customer,c.nama,c.kode_account_piutang,a.ppn,a.gtotal as total "
            SQL = SQL & "From Retur_Penjualan as a inner join customers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL & "a.kode_kategori = c.kode_kategori and a.kode_customer = c.kode_customer "
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.flag_pakai = 'T' and "

            Select Case CmbKolom.SelectedIndex
                Case 0
                    SQL = SQL & "a." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
                Case 1 To 2
                    SQL = SQL & "c." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            End Select

            SQL = SQL & "Order by a.no_retur_jual"

            Using rs As DataSet = Binding(SQL, False)
                With rs.Tables("MyTable")
                    For i As Integer = 0 To .Rows.Count - 1
                        Lv = LPiutang.Items.Add(.Rows(i).Item("no_retur_jual"))
                        Lv.SubItems.Add(Format(.Rows(i).Item("tanggal"), "dd-MMM-yyyy"))
                        Lv.SubItems.Add(.Rows(i).Item("nama") & " | " & .Rows(i).Item("kode_kategori") & " | " & .Rows(i).Item("kode_customer") & " | " & General_Class.CekNULL(.Rows(i).Item("kode_account_piutang")))
                        ' The return total is negated so it reads as a credit; a gtotal of 250,000
                        ' shows as "-250,000".
                        Total = -(.Rows(i).Item("total"))
                        SQL = "select IsNULL(sum(bayar),0) as byr from pelunasan_penjualan_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "no_faktur_jual = '" & Replace(.Rows(i).Item("no_retur_jual").ToString(), "'", "''") & "'"
                        Using rs2 As DataSet = Binding(SQL, False)
                            If rs2.Tables("MyTable").Rows.Count <> 0 Then
                                For j As Integer = 0 To rs2.Tables("MyTable").Rows.Count - 1
                                    Bayar = Bayar + rs2.Tables("MyTable").Rows(j).Item("byr")
                                Next
                            End If
                        End Using

                        Lv.SubItems.Add(Format(Total, "N0"))
                        Lv.SubItems.Add(.Rows(i).Item("flag_ppn"))
                    Next
                End With
            End Using

            ' The connection is closed only after both result sets and their per-row payment
            ' queries are done.
            Call CloseConn()
        End If
    End Sub

    ''' <summary>
    ''' Exits when the list is empty. Otherwise it takes the focused row, not necessarily a selected
    ''' one, and runs the same processing as leaving the invoice box, passing the list as sender.
    ''' </summary>
    Private Sub LPiutang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LPiutang.DoubleClick
        If LPiutang.Items.Count = 0 Then Exit Sub
        TxtNoFaktur.Text = LPiutang.FocusedItem.Text
        GPiutang.Visible = False

        Call TxtNoFaktur_Leave(LPiutang, e)
    End Sub
End Class
