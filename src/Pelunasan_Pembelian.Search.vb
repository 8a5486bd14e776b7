Imports System.Data.SqlClient
Partial Public Class Pelunasan_Pembelian
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every load starts from a blank entry: Kosong resets all inputs and lists and draws a new
    ''' settlement number before focus goes to the description box.
    ''' </summary>
    Private Sub Pelunasan_Pembelian_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtKeterangan.Focus()
    End Sub

    ''' <summary>
    ''' Kosong puts the form back to a new, empty settlement. It is used both on load and by the
    ''' Refresh button. It opens a connection to fill the payment-method list and closes it again
    ''' before clearing the remaining inputs.
    ''' </summary>
    Private Sub Kosong()
        ' The search panel is placed at a fixed point and hidden. F1 in the invoice-number box
        ' shows it again.
        Dim GHutangLocation As New Point
        GHutangLocation.X = 13
        GHutangLocation.Y = 102
        GHutang.Location = GHutangLocation
        GHutang.Visible = False
        ' SisaNian goes back to 0 so no outstanding amount from an earlier lookup carries into the
        ' new entry.
        SisaNian = 0
        ' The five LHutang widths match the five values the search adds per row: number, date,
        ' supplier text, outstanding amount and PPN flag.
        LHutang.Columns(0).Width = 112
        LHutang.Columns(1).Width = 97
        LHutang.Columns(2).Width = 200
        LHutang.Columns(3).Width = 95
        LHutang.Columns(4).Width = 58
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
        LPembayaran.Columns(0).Width = 170
        LPembayaran.Columns(1).Width = 90
        LPembayaran.Columns(2).Width = 90
        LPembayaran.Columns(3).Width = 210
        TglVal.Value = Now.Date
        TxtKeterangan.Text = ""
        TxtKodePP.Text = ""
        Call OpenConn()
        ' The prefix is the date as yyMMdd plus "VB", which is eight characters. That is why the
        ' same prefix is passed with the Left(no_pelunasan,8) filter. Get_Last_Number's result,
        ' asked for with length 3, is appended to the prefix.
        TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VB" & General_Class.Get_Last_Number("pelunasan_pembelian", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VB")
        CmbCB.Items.Clear()
        ' Only payment methods linked to the current user in users_cara_bayar are offered. Each
        ' item reads "cara_bayar | kode_account".
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' order by a.cara_bayar"
        ' The reader needs the connection opened just above. CloseConn runs only after the Using
        ' block has disposed the reader.
        Using objrs As SqlDataReader = General_Module.Open(SQL, False)
            While objrs.Read
                CmbCB.Items.Add(objrs.Item("cara_bayar") & " | " & objrs.Item("kode_account"))
            End While
        End Using
        Call CloseConn()
        ' The PPN box cannot be edited. It only reflects the flag of the looked-up document.
        ChkPPN.Enabled = False
        ChkPPN.Checked = False
        TxtNoFaktur.Text = ""
        TglFaktur.Value = Now.Date
        TxtSupplier.Text = ""
        TxtNilai.Text = "0"
        TxtPDiskon.Text = "0"
        TxtNDiskon.Text = "0"
        TxtNominal.Text = "0"
        TxtSisa.Text = "0"
        TxtBayar.Text = "0"
        LblBayar.Text = "0"
        LFaktur.Items.Clear()
        LPembayaran.Items.Clear()
        LHutang.Items.Clear()
        TxtTHutang.Text = "0"
        TxtTBayar.Text = "0"
        TglBayar.Value = Now.Date
        TxtJumlah.Text = "0"
        TxtKet.Text = ""
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("No_Faktur")
        CmbKolom.Items.Add("Kode_Supplier")
        CmbKolom.Items.Add("Nama")
        ' Index 1 makes Kode_Supplier the default search column. The item texts are pasted into
        ' the SQL as column names, and TxtValue_KeyPress picks the table alias by index. The order
        ' of these three items must therefore stay as it is.
        CmbKolom.SelectedIndex = 1
        TxtValue.Text = ""
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
    End Sub

    Private Sub BtnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTutup.Click
        ' The close button only hides the search panel. The results stay in the list.
        GHutang.Visible = False
    End Sub

    Private Sub TxtNoFaktur_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNoFaktur.KeyDown
        ' F1 opens the search panel and moves the cursor to the search text.
        If e.KeyCode = Keys.F1 Then
            GHutang.Visible = True
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        TxtKeterangan.Focus()
    End Sub

    Private Sub TglVal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglVal.KeyPress
        ' Enter moves through the header fields: date, then settlement number, then invoice
        ' number.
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
        ' Only digits and Backspace pass. Setting KeyChar to Chr(0) cancels the key, so the Enter
        ' that just moved focus is also dropped.
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBayar.Focus()
        End If
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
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
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Button4 closes the whole form, unlike BtnTutup, which only hides the search panel.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtValue.KeyDown
        ' The Up arrow jumps from the search text into the results list.
        If e.KeyCode = Keys.Up Then
            LHutang.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter runs two searches into one list. The first finds unsettled purchase invoices and
        ' the second finds unused purchase returns. Each row then gets its own query for the
        ' amount already paid.
        If e.KeyChar = Chr(13) Then
            Call OpenConn()
            Dim TotalPiutang As Double, TPiutang As Double
            TPiutang = 0
            TotalPiutang = 0
            SQL = "Select a.no_faktur,a.tanggal,a.flag_ppn,c.kode_supplier,c.nama,c.kode_account_hutang,a.ppn,a.gtotal as total "
            SQL = SQL & "From Purchase as a inner join suppliers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL & "a.kode_supplier = c.kode_supplier "
            ' The SQL substring is 1-based, so characters 7 and 8 must read "PI". The first six
            ' characters are the yyMMdd date part of the number.
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.lunas = 'T' and substring(a.no_faktur,7,2) = 'PI' and "
            Select Case CmbKolom.SelectedIndex
                Case 0
                    ' No_Faktur belongs to the purchase table (alias a). Kode_Supplier and Nama
                    ' come from suppliers (alias c). Quotes in the search text are doubled, and
                    ' the %…% pattern matches the text anywhere in the column.
                    SQL = SQL & "a." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
                Case 1, 2
                    SQL = SQL & "c." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
            End Select
            SQL = SQL & "Order by a.no_faktur"
            LHutang.Items.Clear()
            Using objrs As DataSet = General_Module.Binding(SQL, False)
                With objrs.Tables("MyTable")
                    For J As Integer = 0 To .Rows.Count - 1
                        Lv = LHutang.Items.Add(.Rows(J).Item("no_faktur"))
                        Lv.SubItems.Add(Format(.Rows(J).Item("tanggal"), "dd-MMM-yyyy"))
                        Lv.SubItems.Add(.Rows(J).Item("nama") & " | " & .Rows(J).Item("kode_supplier") & " | " & General_Class.CekNULL(.Rows(J).Item("kode_account_hutang")))
                        ' TPiutang holds the gross invoice total, before earlier payments are
                        ' taken off.
                        TPiutang = .Rows(J).Item("total")
                        SQL = "select IsNULL(sum(bayar),0) as byr from pelunasan_Pembelian_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "no_faktur_beli = '" & .Rows(J).Item("no_faktur") & "'"
                        Using objrs1 As DataSet = General_Module.Binding(SQL, False)
                            If objrs1.Tables("MyTable").Rows.Count <> 0 Then
                                For K As Integer = 0 To objrs1.Tables("MyTable").Rows.Count - 1
                                    ' The IsNULL(sum) query always returns one row, so this loop
                                    ' adds exactly one value, which is 0 when nothing has been
                                    ' paid yet.
                                    TotalPiutang = TotalPiutang + objrs1.Tables("MyTable").Rows(K).Item("byr")
                                Next
                            End If
                        End Using

                        ' The list shows the outstanding amount. For example, a total of 1,000,000
                        ' with 400,000 already paid shows 600,000.
                        Lv.SubItems.Add(Format(TPiutang - TotalPiutang, "N0"))
                        Lv.SubItems.Add(.Rows(J).Item("flag_ppn"))
                        ' The paid sum is cleared so the next invoice starts from 0 and does not
                        ' carry this invoice's payments.
                        TotalPiutang = 0
                    Next
                End With
            End Using
            ' The accumulators are cleared before the returns query is built.
            TPiutang = 0
            TotalPiutang = 0
            SQL = "Select a.no_retur_beli,a.tanggal,a.flag_ppn,c.kode_supplier,c.nama,c.kode_account_hutang,a.ppn,a.gtotal as total "
            SQL = SQL & "From Retur_Pembelian as a inner join suppliers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL & "a.kode_supplier = c.kode_supplier "
            ' Only returns with flag_pakai = 'T' are listed.
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.flag_pakai = 'T' and "
            Select Case CmbKolom.SelectedIndex
                Case 0
                    SQL = SQL & "a." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
                Case 1, 2
                    SQL = SQL & "c." & CmbKolom.Items(CmbKolom.SelectedIndex).ToString() & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
            End Select
            SQL = SQL & "Order by a.no_retur_beli"
            Using objrs As DataSet = General_Module.Binding(SQL, False)
                With objrs.Tables("MyTable")
                    For J As Integer = 0 To .Rows.Count - 1
                        Lv = LHutang.Items.Add(.Rows(J).Item("no_retur_beli"))
                        Lv.SubItems.Add(Format(.Rows(J).Item("tanggal"), "dd-MMM-yyyy"))
                        Lv.SubItems.Add(.Rows(J).Item("nama") & " | " & .Rows(J).Item("kode_supplier") & " | " & General_Class.CekNULL(.Rows(J).Item("kode_account_hutang")))
                        ' A return is negated so it offsets invoices. For example, a return total
                        ' of 250,000 shows as -250,000.
                        TPiutang = -(.Rows(J).Item("total"))
                        SQL = "select IsNULL(sum(bayar),0) as byr from Pelunasan_Pembelian_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "no_faktur_beli = '" & .Rows(J).Item("no_retur_beli") & "'"
                        Using objrs2 As DataSet = General_Module.Binding(SQL, False)
                            If objrs2.Tables("MyTable").Rows.Count <> 0 Then
                                For K As Integer = 0 To objrs2.Tables("MyTable").Rows.Count - 1
                                    TotalPiutang = TotalPiutang + objrs2.Tables("MyTable").Rows(K).Item("byr")
                                Next
                            End If
                        End Using
                        ' The return row shows the negated total as it stands. Nothing already
                        ' paid is subtracted from it.
                        Lv.SubItems.Add(Format(TPiutang, "N0"))
                        Lv.SubItems.Add(.Rows(J).Item("flag_ppn"))
                    Next
                End With
            End Using
            Call CloseConn()
        End If
    End Sub

    Private Sub LHutang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LHutang.DoubleClick
        ' A double-click on empty space gives no focused item and does nothing.
        If LHutang.FocusedItem Is Nothing Then Exit Sub
        TxtNoFaktur.Text = LHutang.FocusedItem.Text
        GHutang.Visible = False
        ' The chosen number is copied and the panel is hidden. TxtNoFaktur_Leave is then called
        ' directly, so the details load without the user having to leave the box.
        Call TxtNoFaktur_Leave(LHutang, e)
    End Sub

End Class
