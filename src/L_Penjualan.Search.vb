' Drives the lookup controls of a sales report form. Typing in the customer code or name box
' refills a pop-up customer list, and the product type, brand and category combo boxes cascade so
' that each choice reloads the next one. Pressing Enter in the product code box lists matching
' product rows, filtered by those combos, and checked rows can be copied into a second list
' without duplicates. Each query runs between OpenConn and CloseConn and is read through Open,
' using the shared class-level fields SQL, Ext and xSplit.
Imports System.Data.SqlClient

Partial Public Class L_Penjualan
    Inherits System.Windows.Forms.Form

#Region "Pilih Customer"
    ''' <summary>
    ''' Re-queries on every keystroke. Blank or whitespace-only text hides the list and skips the
    ''' database. Typing "AB" produces kode_customer like 'AB%', which returns at most 20 customers
    ''' after the GABUNGAN row.
    ''' </summary>
    Private Sub TxtKdCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        Dim LI As ListViewItem
        If TxtKdCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        Ext = ""
        ' An index above zero is required, so selecting the first combo entry adds no category
        ' filter. Ext begins with "and" because it is spliced in after the company condition.
        If CmbKat.SelectedIndex > 0 Then
            Ext = "and Kode_kategori = '" & CmbKat.Text.Replace("'", "''") & "' "
        End If

        OpenConn()
        LI = New ListViewItem
        LCustomer.Items.Clear()

        ' GABUNGAN is added before the query runs, so it is always the first row and is still
        ' offered when no customer matches.
        LI = LCustomer.Items.Add("GABUNGAN")
        LI.SubItems.Add("GABUNGAN")

        SQL = "select top 20 * from customers where kode_perusahaan = '" & KodePerusahaan & "' " & Ext & " and kode_customer like '" & TxtKdCust.Text.Replace("'", "''") & "%' order by kode_customer"
        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                LI = LCustomer.Items.Add(MyReader.Item("kode_customer"))
                LI.SubItems.Add(MyReader.Item("nama"))
            Loop
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' The Down arrow moves keyboard focus from the name box into the pop-up list so a row can be
    ''' chosen with Enter.
    ''' </summary>
    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        ' Enter in the name box passes the name box as sender to TxtKdCust_Leave, then hides the
        ' pop-up list.
        If e.KeyChar = Chr(13) Then
            TxtKdCust_Leave(TxtNamaCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    Private Sub TxtNamaCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        Dim LI As ListViewItem
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        Ext = ""
        If CmbKat.SelectedIndex > 0 Then
            Ext = "and Kode_kategori = '" & CmbKat.Text.Replace("'", "''") & "' "
        End If

        OpenConn()
        LI = New ListViewItem
        LCustomer.Items.Clear()

        LI = LCustomer.Items.Add("GABUNGAN")
        LI.SubItems.Add("GABUNGAN")

        ' Unlike the code search, the leading % matches the typed text anywhere in the name, so
        ' "ANI" also finds "DANI". At most 15 rows are returned, ordered by name.
        SQL = "select top 15 * from Customers where kode_perusahaan = '" & KodePerusahaan & "' " & Ext & " and nama like '%" & TxtNamaCust.Text.Replace("'", "''") & "%' order by nama"
        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                LI = LCustomer.Items.Add(MyReader.Item("kode_customer"))
                LI.SubItems.Add(MyReader.Item("nama"))
            Loop
        End Using

        CloseConn()
    End Sub


#End Region

#Region "Keyboard Enter"
    Private Sub CmbSales_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSales.KeyPress
        ' Enter moves focus along a fixed chain: sales, product type, brand, category, then the
        ' product code box.
        If e.KeyChar = Chr(13) Then CmbJnsBrg.Focus()
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub CmbJnsBrg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJnsBrg.KeyPress
        If e.KeyChar = Chr(13) Then CmbMerkBrg.Focus()
    End Sub

    ''' <summary>
    ''' The type combo text is expected as "code|description". Splitting on "|" and trimming the
    ''' first piece yields the code, so "01 | Shoes" gives "01".
    ''' </summary>
    Private Sub CmbJnsBrg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJnsBrg.SelectedIndexChanged
        OpenConn()
        xSplit = CmbJnsBrg.Text.Split("|"c)

        CmbMerkBrg.Items.Clear()

        CmbMerkBrg.Items.Add("GABUNGAN")

        SQL = "Select kode_merk From merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & xSplit(0).Trim.Replace("'", "''") & "' order by kode_merk"

        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                CmbMerkBrg.Items.Add(MyReader.Item("kode_merk"))
            Loop
        End Using
        CloseConn()
        ' Categories depend on both type and brand, so the old list is emptied here and only
        ' refilled when a brand is selected.
        CmbKatBrg.Items.Clear()
    End Sub

    Private Sub CmbMerkBrg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerkBrg.KeyPress
        If e.KeyChar = Chr(13) Then CmbKatBrg.Focus()
    End Sub

    ''' <summary>
    ''' The type code is split out again from the type combo text because the category query filters
    ''' on both the type code and the chosen brand.
    ''' </summary>
    Private Sub CmbMerkBrg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbMerkBrg.SelectedIndexChanged
        OpenConn()
        xSplit = CmbJnsBrg.Text.Split("|"c)

        CmbKatBrg.Items.Clear()

        CmbKatBrg.Items.Add("GABUNGAN")

        SQL = "Select kode_kategori From kategori_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_merk = '" & CmbMerkBrg.Text.Replace("'", "''") & "' order by kode_kategori"

        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                CmbKatBrg.Items.Add(MyReader.Item("kode_kategori"))
            Loop
        End Using
        CloseConn()
    End Sub

#End Region

#Region "Pilih Barang"
    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        ' Focus only moves into the result list once a search has filled it.
        If LBarang.Items.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Down Then LBarang.Focus()
    End Sub

    ''' <summary>
    ''' Product search runs only on Enter with non-blank text, not on each keystroke. The local Ext
    ''' shadows the shared field, so it starts empty on every search.
    ''' </summary>
    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKdBarang.Text.Trim.Length = 0 Then Exit Sub
            OpenConn()
            Dim Ext As String
            Dim LI As New ListViewItem
            LBarang.Items.Clear()
            Ext = ""
            ' Each combo adds its own "and" clause only when an entry past the first is selected.
            ' With type "01|..." and brand "M1" selected, the query gains "and Kode_Jenis = '01'
            ' and Kode_Merk = 'M1'".
            If CmbJnsBrg.SelectedIndex > 0 Then Ext &= "and Kode_Jenis = '" & CmbJnsBrg.Text.Split("|"c)(0).Trim.Replace("'", "''") & "' "
            If CmbMerkBrg.SelectedIndex > 0 Then Ext &= "and Kode_Merk = '" & CmbMerkBrg.Text.Replace("'", "''") & "' "
            If CmbKatBrg.SelectedIndex > 0 Then Ext &= "and Kode_Kategori = '" & CmbKatBrg.Text.Replace("'", "''") & "' "

            SQL = "select kode_barang,kode_modal,kode_supplier from barang "
            SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and kode_barang like '" & TxtKdBarang.Text.Replace("'", "''") & "%' "
            SQL &= Ext

            ' Grouping on the three selected columns collapses product rows that repeat the same
            ' code, modal and supplier into a single list entry.
            SQL &= "group by kode_barang,kode_modal,kode_supplier order by kode_barang,kode_modal,kode_supplier"
            Using MyReader As SqlDataReader = Open(SQL, False)
                Do While MyReader.Read
                    LI = LBarang.Items.Add(MyReader.Item("kode_barang"))
                    LI.SubItems.Add(MyReader.Item("kode_modal"))
                    LI.SubItems.Add(MyReader.Item("kode_supplier"))
                Loop
            End Using
            CloseConn()
        End If
        ' An apostrophe keystroke is replaced with the null character instead of being typed into
        ' the box.
        If e.KeyChar = Chr(39) Then e.KeyChar = Nothing
    End Sub

    ''' <summary>
    ''' For each checked row, LBarang1 is scanned for a row whose three columns match ignoring case.
    ''' Only a row with no match is copied, in upper case. Checked "ab1"/"M1"/"S1" is skipped when
    ''' "AB1"/"M1"/"S1" is already listed.
    ''' </summary>
    Private Sub BtnPindah_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPindah.Click
        Dim LI As ListViewItem
        Dim i, j As Integer
        Dim def1 As Boolean = False

        For i = 0 To LBarang.Items.Count - 1
            If LBarang.Items(i).Checked = True Then
                For j = 0 To LBarang1.Items.Count - 1
                    If LBarang1.Items(j).Text.ToUpper = LBarang.Items(i).Text.ToUpper And _
                    LBarang1.Items(j).SubItems(1).Text.ToUpper = LBarang.Items(i).SubItems(1).Text.ToUpper And _
                    LBarang1.Items(j).SubItems(2).Text.ToUpper = LBarang.Items(i).SubItems(2).Text.ToUpper Then
                        def1 = True : Exit For
                    End If
                Next

                If def1 = False Then
                    LI = LBarang1.Items.Add(LBarang.Items(i).Text.ToUpper)
                    LI.SubItems.Add(LBarang.Items(i).SubItems(1).Text.ToUpper)
                    LI.SubItems.Add(LBarang.Items(i).SubItems(2).Text.ToUpper)
                End If
                ' def1 must be reset for every checked row, or one duplicate would block all later
                ' rows from being copied.
                def1 = False
            End If
        Next
    End Sub

    Private Sub BtnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        LBarang1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Checks every row of the search results so that BtnPindah copies them all.
    ''' </summary>
    Private Sub BtnCA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCA.Click
        Dim i As Integer
        For i = 0 To LBarang.Items.Count - 1
            LBarang.Items(i).Checked = True
        Next
    End Sub

    Private Sub LBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LBarang.KeyPress
        If e.KeyChar = Chr(13) Then BtnPindah.Focus()
    End Sub

    Private Sub Chk1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Chk1.KeyPress
        If e.KeyChar = Chr(13) Then LBarang.Focus()
    End Sub

    ''' <summary>
    ''' Double-clicking a row in the chosen list removes the focused row.
    ''' </summary>
    Private Sub LBarang1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang1.DoubleClick
        LBarang1.FocusedItem.Remove()
    End Sub

    Private Sub LBarang1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LBarang1.KeyPress
        If e.KeyChar = Chr(13) Then CmbSupplier.Focus()
    End Sub

    ''' <summary>
    ''' Setting both text boxes fires their TextChanged handlers, which re-query and show the list
    ''' again. That is why the list is hidden only after both assignments.
    ''' </summary>
    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        Dim Cd As String = LCustomer.FocusedItem.Text
        Dim Nm As String = LCustomer.FocusedItem.SubItems(1).Text

        TxtKdCust.Text = Cd
        TxtNamaCust.Text = Nm

        LCustomer.Visible = False
        CmbSales.Focus()
    End Sub

    ''' <summary>
    ''' Enter in the customer list reuses the double-click handler to pick the focused row.
    ''' </summary>
    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            LCustomer_DoubleClick(LCustomer, e)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Enter on the category combo ends the filter chain by moving focus to the product code box.
    ''' </summary>
    Private Sub CmbKatBrg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKatBrg.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub


End Class
