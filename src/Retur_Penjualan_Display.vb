' Searches sales returns for the current company and shows them in two linked lists. The search
' button builds a SQL query from whichever date and field filters are switched on, then fills the
' upper list with one row per return. Clicking a row loads that return's detail lines into the
' lower list. Two check boxes turn each filter group on, and the parallel lists Arr1 and Arr2 turn
' the chosen combo entry into the column the query filters on. Double-clicking a return opens it
' in the editing form, and Enter moves focus through the filters before running the search.
Imports System.Data.SqlClient
Public Class Retur_Penjualan_Display
    ''' <summary>
    ''' Arr1 and Arr2 run parallel to the items of CmbTgl and CmbParam: the combo's SelectedIndex
    ''' picks the column expression used in the query, so both must be filled in the same order. For
    ''' example, CmbParam index 2, Nama_Customer, maps to b.Nama.
    ''' </summary>
    Dim Arr1, Arr2 As New ArrayList
    ''' <summary>
    ''' True while the search loop fills the list; since that loop calls Application.DoEvents,
    ''' another click on the search button could otherwise start a second search midway.
    ''' </summary>
    Dim Searching As Boolean

    ''' <summary>
    ''' Puts focus on the date filter check box each time the form becomes active, so keyboard entry
    ''' starts at the head of the Enter chain.
    ''' </summary>
    Private Sub Display_Data_Penjualan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ChkParam1.Focus()
    End Sub

    Private Sub Retur_Penjualan_Display_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column counts must match the subitems added later: 11 columns for the return list in
        ' BtnCari_Click and 19 for the detail list in LvRetur_Click.
        LvRetur.Columns(0).Width = 113
        LvRetur.Columns(1).Width = 90
        LvRetur.Columns(2).Width = 268
        LvRetur.Columns(3).Width = 291
        LvRetur.Columns(4).Width = 85
        LvRetur.Columns(5).Width = 66
        LvRetur.Columns(6).Width = 60
        LvRetur.Columns(7).Width = 77
        LvRetur.Columns(8).Width = 95
        LvRetur.Columns(9).Width = 145
        LvRetur.Columns(10).Width = 145

        LvDetails.Columns(0).Width = 60
        LvDetails.Columns(1).Width = 60
        LvDetails.Columns(2).Width = 144
        LvDetails.Columns(3).Width = 70
        LvDetails.Columns(4).Width = 70
        LvDetails.Columns(5).Width = 70
        LvDetails.Columns(6).Width = 150
        LvDetails.Columns(7).Width = 40
        LvDetails.Columns(8).Width = 60
        LvDetails.Columns(9).Width = 75
        LvDetails.Columns(10).Width = 60
        LvDetails.Columns(11).Width = 60
        LvDetails.Columns(12).Width = 60
        LvDetails.Columns(13).Width = 60
        LvDetails.Columns(14).Width = 60
        LvDetails.Columns(15).Width = 60
        LvDetails.Columns(16).Width = 60
        LvDetails.Columns(17).Width = 60
        LvDetails.Columns(18).Width = 70


        ' Clearing both first means the later switch of ChkParam1 to True always raises
        ' CheckedChanged, which enables the date controls.
        ChkParam1.Checked = False
        ChkParam2.Checked = False

        CmbTgl.Items.Clear()
        CmbTgl.Text = ""
        Arr1.Clear()
        CmbTgl.Items.Add("Tanggal") : Arr1.Add("a.Tanggal")

        CmbParam.Items.Clear()
        CmbParam.Text = ""
        Arr2.Clear()
        CmbParam.Items.Add("No_Retur_Jual") : Arr2.Add("a.no_retur_jual")
        CmbParam.Items.Add("Kode_Customer") : Arr2.Add("b.kode_customer")
        CmbParam.Items.Add("Nama_Customer") : Arr2.Add("b.Nama")
        CmbParam.Items.Add("UserID") : Arr2.Add("a.UserID")
        CmbParam.Items.Add("Merk_Barang") : Arr2.Add("c.Kode_merk")
        CmbParam.Items.Add("Kode_Barang") : Arr2.Add("c.Kode_Barang")

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        TxtValue.Text = ""

        ' All filter inputs start disabled; only the date group is turned back on through
        ' ChkParam1, leaving the field filter off until ChkParam2 is checked.
        CmbTgl.Enabled = False
        CmbParam.Enabled = False
        Tgl1.Enabled = False
        Tgl2.Enabled = False
        TxtValue.Enabled = False

        ChkParam1.Checked = True
        CmbTgl.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Enabling the date filter selects its only column; disabling it clears the selection and
    ''' resets both dates to today.
    ''' </summary>
    Private Sub ChkParam1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkParam1.CheckedChanged
        If ChkParam1.Checked = True Then
            CmbTgl.Enabled = True
            Tgl1.Enabled = True
            Tgl2.Enabled = True
            CmbTgl.SelectedIndex = 0
        Else
            CmbTgl.Enabled = False
            Tgl1.Enabled = False
            Tgl2.Enabled = False
            CmbTgl.SelectedIndex = -1
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the field filter: unchecking clears both the field choice and the search
    ''' text.
    ''' </summary>
    Private Sub ChkParam2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkParam2.CheckedChanged
        If ChkParam2.Checked = True Then
            CmbParam.Enabled = True
            TxtValue.Enabled = True
            CmbParam.SelectedIndex = 0
        Else
            CmbParam.Enabled = False
            TxtValue.Enabled = False
            CmbParam.SelectedIndex = -1
            TxtValue.Text = ""
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' Ignores clicks that arrive through DoEvents while a search is still filling the list.
        If Searching Then Exit Sub
        If ChkParam1.Checked = False And ChkParam2.Checked = False Then
            MessageBox.Show("Pilih terlebih dahulu parameter pencarian data . . ! !", Judul)
            ChkParam1.Focus()
            Exit Sub
        End If

        If ChkParam1.Checked = True Then
            If CmbTgl.SelectedIndex = -1 Then
                MessageBox.Show("Parameter pencarian per tanggal harus diisi . . ! !", Judul)
                CmbTgl.Focus()
                Exit Sub
            End If
            ' The range must run forward; for example, Tgl1 on the 10th and Tgl2 on the 5th shows
            ' a message and resets both dates to today without searching.
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode I tidak boleh lebih dari parameter II . . ! !", Judul)
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Exit Sub
            End If
        ElseIf ChkParam2.Checked = True Then
            If CmbParam.SelectedIndex = -1 Then
                MessageBox.Show("Parameter lain harus diisi . . ! !", Judul)
                CmbParam.Focus()
                Exit Sub
            End If
            If TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value parameter lain harus diisi . . ! !", Judul)
                TxtValue.Focus()
                Exit Sub
            End If
        End If

        ' The join with the detail table yields one row per detail line, so a return with three
        ' lines comes back three times; the loop below collapses these.
        SQL = "select a.*, b.nama "
        SQL += "from retur_penjualan a, Customers b, retur_penjualan_details c "
        SQL += "where a.kode_perusahaan = c.kode_perusahaan and a.no_retur_jual = c.no_retur_jual and "
        SQL += "a.kode_perusahaan = b.kode_perusahaan and a.kode_customer = b.kode_customer and "
        SQL += "a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' "

        If ChkParam1.Checked = True Then
            ' The base query ends with the company condition, never with WHERE, so this check
            ' always appends AND; the same holds for the field condition below.
            If Microsoft.VisualBasic.Right(UCase(SQL), 6) <> "WHERE " Then SQL += "AND "
            ' BETWEEN includes both ends, so with both dates set to today only today's returns
            ' match.
            SQL += Arr1.Item(CmbTgl.SelectedIndex) & " between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        If ChkParam2.Checked = True Then
            If Microsoft.VisualBasic.Right(UCase(SQL), 6) <> "WHERE " Then SQL += "AND "
            ' The search text is wrapped in % wildcards and single quotes are doubled, so typing
            ' 12 matches any value containing 12, such as 0123.
            SQL += Arr2.Item(CmbParam.SelectedIndex) & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        End If

        ' Ordering by return number keeps all rows of one return adjacent, which the grouping loop
        ' depends on.
        SQL += "Order by a.no_retur_jual "
        OpenConn()
        '*************************************************
        Dim Nfaktur As String = ""
        Dim a, b As Integer
        LvRetur.Items.Clear()
        LvDetails.Items.Clear()
        Ds = New DataSet
        Ds = Binding(SQL, False)
        b = 0
        Searching = True
        Try
        ' A list row is added only when the return number differs from the previous row's; rows
        ' R1, R1, R2 give one row for R1 and one for R2, and b counts the rows added.
        For a = 0 To Ds.Tables("MyTable").Rows.Count - 1
            Application.DoEvents()
            With Ds.Tables("MyTable").Rows(a)
                If Nfaktur = .Item("no_retur_jual") Then
                Else
                    Dim Lvi As System.Windows.Forms.ListViewItem = LvRetur.Items.Add(.Item("no_retur_jual"))
                    ' membuat sub item
                    Lvi.SubItems.Add(Format(.Item("tanggal"), "yyyy-MM-dd"))
                    ' Combines customer name, customer code and category in one column, separated
                    ' by pipes.
                    Lvi.SubItems.Add(.Item("Nama") & " | " & .Item("kode_customer") & "|" & .Item("kode_kategori"))
                    Lvi.SubItems.Add(.Item("keterangan"))
                    Lvi.SubItems.Add(.Item("userid"))
                    Lvi.SubItems.Add(.Item("flag_pakai"))
                    Lvi.SubItems.Add(.Item("flag_ppn"))
                    Lvi.SubItems.Add(Format(.Item("ppn"), "N0"))
                    Lvi.SubItems.Add(Format(.Item("gtotal"), "N0"))

                    Lvi.SubItems.Add(Format(.Item("tgl_input"), "dd-MMM-yyyy HH:mm:ss"))
                    ' A null tgl_update still adds an empty cell so the columns stay aligned.
                    If IsDBNull(.Item("tgl_update")) Then
                        Lvi.SubItems.Add("")
                    Else
                        Lvi.SubItems.Add(Format(.Item("tgl_update"), "dd-MMM-yyyy HH:mm:ss"))
                    End If
                    b += 1
                End If
                Nfaktur = .Item("No_retur_jual")
            End With
        Next
        Finally
            ' Cleared in Finally so an error while filling the list does not block later searches.
            Searching = False
        End Try
        '*************************************************
        CloseConn()
    End Sub

    Private Sub LvRetur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvRetur.Click
        ' Replaces the lower list with the detail lines of the focused return, matched by company
        ' and return number.
        If LvRetur.Items.Count = 0 Then Exit Sub
        Dim Rs As SqlDataReader
        OpenConn()
        LvDetails.Items.Clear()

        SQL = "select * from retur_penjualan_details "
        SQL += "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_retur_jual = '" & LvRetur.FocusedItem.Text.Replace("'", "''") & "'"
        Rs = Open(SQL, False)
        ' Using disposes the reader after the loop and before the connection is closed.
        Using Rs
            Do While Rs.Read
                Dim lvi As System.Windows.Forms.ListViewItem
                lvi = LvDetails.Items.Add(Rs.Item("kode_stock_owner"))
                lvi.SubItems.Add(Rs.Item("kode_jenis"))
                lvi.SubItems.Add(Rs.Item("kode_merk"))
                lvi.SubItems.Add(Rs.Item("kode_kategori"))
                lvi.SubItems.Add(Rs.Item("kode_modal"))
                lvi.SubItems.Add(Rs.Item("kode_supplier"))
                lvi.SubItems.Add(Rs.Item("kode_barang"))
                lvi.SubItems.Add(Format(Rs.Item("jumlah"), "N0"))

                lvi.SubItems.Add(Format(Rs.Item("harga"), "N0"))
                lvi.SubItems.Add(Format(Rs.Item("total"), "N0"))

                lvi.SubItems.Add(Format(Rs.Item("persen_diskon1"), "N2"))
                lvi.SubItems.Add(Format(Rs.Item("nilai_diskon1"), "N0"))
                lvi.SubItems.Add(Format(Rs.Item("persen_diskon2"), "N2"))
                lvi.SubItems.Add(Format(Rs.Item("nilai_diskon2"), "N0"))
                lvi.SubItems.Add(Format(Rs.Item("persen_diskon3"), "N2"))
                lvi.SubItems.Add(Format(Rs.Item("nilai_diskon3"), "N0"))
                lvi.SubItems.Add(Format(Rs.Item("persen_diskon4"), "N2"))
                lvi.SubItems.Add(Format(Rs.Item("nilai_diskon4"), "N0"))
                lvi.SubItems.Add(Format(Rs.Item("diskon_nominal"), "N0"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LvRetur_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvRetur.DoubleClick
        If LvRetur.Items.Count = 0 Then Exit Sub
        ' My.Forms gives the project's default instance, so repeated double clicks reuse one
        ' editing form.
        Dim Frm As Retur_Penjualan = My.Forms.Retur_Penjualan
        ' The parent is set before Show, and the return is loaded only after that.
        Frm.MdiParent = Dynamic_Menu
        Frm.Show()
        ' Putting the number in the text box and calling its Leave handler directly makes the
        ' editing form load that return as if the user had typed it and tabbed away.
        Frm.TxtNoFaktur.Text = LvRetur.FocusedItem.Text
        Frm.TxtNoFaktur_Leave(LvRetur, e)
        Frm.TxtNoFaktur.Focus()
    End Sub

#Region " KEY PRESS "
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the search text runs the search directly.
        If e.KeyChar = Chr(13) Then BtnCari_Click(TxtValue, e)
    End Sub
    Private Sub ChkParam1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter skips to the next filter group when the date controls are disabled.
            If CmbTgl.Enabled = True Then CmbTgl.Focus() Else ChkParam2.Focus()
        End If
    End Sub
    Private Sub CmbTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If e.KeyChar = Chr(13) Then Tgl1.Focus()
    End Sub
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub
    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        ' Enter on the second date ends the date chain by running the search.
        If e.KeyChar = Chr(13) Then BtnCari_Click(Tgl2, e)
    End Sub
    Private Sub ChkParam2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter goes straight to the search button when the field filter is off.
            If CmbParam.Enabled = True Then CmbParam.Focus() Else BtnCari.Focus()
        End If
    End Sub
    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()
    End Sub
#End Region
End Class
