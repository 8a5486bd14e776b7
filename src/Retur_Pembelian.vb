' Records a purchase return to a supplier: the user picks the supplier, enters item lines one at a
' time, and the lines pile up in LvItems with running totals. Typing in the supplier code or name
' box queries the suppliers table on every keystroke and fills the LSupplier suggestion list;
' TxtKdSupplier_Leave then resolves the code to a name and a payables account. Each change to the
' price, quantity, discount or PPN boxes reruns HitungALL, which rewrites the line total and the
' list totals. Enter moves focus along a fixed chain that ends in ASK, which appends the line.
' Kosong resets everything and draws the next return number; each query opens and closes the
' shared connection around itself.
Partial Public Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtStock As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LvItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtKA As System.Windows.Forms.TextBox
    Friend WithEvents LblDisc4 As System.Windows.Forms.Label
    Friend WithEvents LblDisc3 As System.Windows.Forms.Label
    Friend WithEvents LblDisc2 As System.Windows.Forms.Label
    Friend WithEvents LblDisc1 As System.Windows.Forms.Label
    Friend WithEvents TxtKdSup As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtKdModal As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtKat As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtMerk As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtJenis As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtSO As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtNominal As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbJenis As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtNFP As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTotalJlh As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtNoFak As System.Windows.Forms.TextBox

#Region "Private Sub"
    Private Sub Retur_Pembelian_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The suggestion lists are placed at fixed points and are only shown and hidden
        ' afterwards, never moved again.
        LSupplier.Location = New Point(133, 71)
        LBarang.Location = New Point(7, 58)

        ' Index 0 is "Potong Hutang" and index 1 is "Ganti Barang"; Kosong later sets the index to
        ' -1.
        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Potong Hutang")
        CmbJenis.Items.Add("Ganti Barang")

        ' Val turns a non-numeric flag into 0, which hides tiers 2 to 4; tier 1 is never hidden.
        ' For example, a flag of "3" shows tiers 2 and 3 and hides 4. Hidden boxes still hold "0",
        ' so HitungALL's cascade is unchanged by them.
        LblDisc2.Visible = Val(FlagDiskonBeli) >= 2 : TxtDisc2.Visible = LblDisc2.Visible : Label31.Visible = LblDisc2.Visible : TxtDisc22.Visible = LblDisc2.Visible
        LblDisc3.Visible = Val(FlagDiskonBeli) >= 3 : TxtDisc3.Visible = LblDisc3.Visible : Label32.Visible = LblDisc3.Visible : TxtDisc33.Visible = LblDisc3.Visible
        LblDisc4.Visible = Val(FlagDiskonBeli) >= 4 : TxtDisc4.Visible = LblDisc4.Visible : Label33.Visible = LblDisc4.Visible : TxtDisc44.Visible = LblDisc4.Visible

        ' Kosong runs after the visibility is set, so its HitungALL call sees the final layout;
        ' focus then starts the Enter chain at the supplier code.
        Call Kosong()
        TxtKdSupplier.Focus()
    End Sub

    ''' <summary>
    ''' Puts the form back into a blank new-return state with the next return number of the day.
    ''' The kind of return is left unchosen, so it is picked for every return.
    ''' </summary>
    Private Sub Kosong()
        LSupplier.Visible = False
        LBarang.Visible = False

        ' The date is set first because the return number prefix is built from it.
        TglFaktur.Value = Now.Date
        OpenConn()
        ' The prefix is six date digits plus "RB", eight characters in all, which is why the
        ' filter compares Left(no_retur_beli,8) with it. The counter is therefore scoped to one
        ' company and one day, and the 3 goes to Get_Last_Number with it.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RB" & General_Class.Get_Last_Number("retur_pembelian", "no_retur_beli", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_beli,8)", Format(TglFaktur.Value, "yyMMdd") & "RB")
        CloseConn()
        TxtKdSupplier.Text = ""
        TxtNamaSupplier.Text = ""
        TxtKA.Text = ""
        TxtKet.Text = ""
        ' The item code goes before the purchase invoice number: an item code typed without that
        ' number is refused with a message.
        TxtKdBarang.Text = ""
        TxtNoFak.Text = ""
        CmbJenis.SelectedIndex = -1
        LvItems.Items.Clear()
        LDummy.Items.Clear()

        TxtSO.Text = ""
        TxtJenis.Text = ""
        TxtMerk.Text = ""
        TxtKat.Text = ""
        TxtKdModal.Text = ""
        TxtKdSup.Text = ""
        TxtNFP.Text = ""
        ' Numeric boxes get "0", not an empty string, so HitungALL always parses a number. Each of
        ' these assignments already fires a TextChanged handler that reruns HitungALL.
        TxtStock.Text = "0"
        TxtHBeli.Text = "0"
        TxtJlh.Text = "0"
        TxtDisc1.Text = "0"
        TxtDisc11.Text = "0"
        TxtDisc2.Text = "0"
        TxtDisc22.Text = "0"
        TxtDisc3.Text = "0"
        TxtDisc33.Text = "0"
        TxtDisc4.Text = "0"
        TxtDisc44.Text = "0"
        TxtNominal.Text = "0"
        ' Setting the box to True raises no CheckedChanged when it is already checked, so the
        ' explicit HitungALL below is what refreshes the totals for the emptied list.
        ChkPPn.Checked = True
        HitungALL()

        ' BtnSimpan_Click compares the caption with "&Simpan" to choose insert over update.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
    End Sub

    ''' <summary>
    ''' Totals the line being entered (price x quantity, less the four discounts in turn, each taken
    ''' from what the one before left, and the nominal discount) and the listed lines: column 8
    ''' quantity, column 9 total; PPN is 11% of the lines' sum when ChkPPn is checked.
    ''' </summary>
    Private Sub HitungALL()
        Dim Total, SubTotal, PPn As Double
        Dim Disc1, Disc2, Disc3, Disc4 As Double
        Dim TotalJlh As Integer

        Total = ChangeDotToNothing(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text)
        ' Each tier is rounded to two decimals and shown with no decimals, and the kept decimals
        ' carry into the next tier. Example: price 10000, quantity 2, tier 1 at 10% gives 2000,
        ' leaving 18000; tier 2 at 5% takes 900 of that, leaving 17100.
        Disc1 = Math.Round((Total / 100) * ChangeCommaToDot1(TxtDisc1.Text), 2)
        TxtDisc11.Text = Format(Disc1, "N0")
        Total = Total - Disc1
        Disc2 = Math.Round((Total / 100) * ChangeCommaToDot1(TxtDisc2.Text), 2)
        TxtDisc22.Text = Format(Disc2, "N0")
        Total = Total - Disc2
        Disc3 = Math.Round((Total / 100) * ChangeCommaToDot1(TxtDisc3.Text), 2)
        TxtDisc33.Text = Format(Disc3, "N0")
        Total = Total - Disc3
        Disc4 = Math.Round((Total / 100) * ChangeCommaToDot1(TxtDisc4.Text), 2)
        TxtDisc44.Text = Format(Disc4, "N0")
        ' The nominal discount comes off only after all four percentages, so none of them reduce
        ' it. Continuing the example, a nominal of 100 leaves 17000. Nothing stops the result from
        ' going below zero.
        Total = Total - Disc4 - Val(TxtNominal.Text)
        ' AwayFromZero turns 17000.5 into 17001, where the default rounding used for PPN below
        ' would give 17000.
        TxtTotal.Text = Format(Math.Round(Total, 0, MidpointRounding.AwayFromZero), "N0")

        SubTotal = 0
        TotalJlh = 0
        ' Only lines already in LvItems count here; the line still being entered is not in these
        ' sums. An empty list gives zeros.
        For i As Integer = 0 To LvItems.Items.Count - 1
            TotalJlh = TotalJlh + ChangeDotToNothing(LvItems.Items(i).SubItems(8).Text)
            SubTotal = SubTotal + ChangeDotToNothing(LvItems.Items(i).SubItems(9).Text)
        Next
        TxtTotalJlh.Text = Format(TotalJlh, "N0")
        TxtSubTotal.Text = Format(SubTotal, "N0")
        If ChkPPn.Checked = True Then
            ' Example: a subtotal of 12345 gives 1357.95, which rounds to 1358, for a grand total
            ' of 13703.
            PPn = Math.Round(SubTotal * 0.11)
            TxtPPn.Text = Format(PPn, "N0")
        Else
            TxtPPn.Text = "0"
        End If
        ' The grand total re-reads the PPN from its box, so the checked and unchecked branches
        ' both feed it the same way.
        TxtGrandTotal.Text = Format(SubTotal + ChangeDotToNothing(TxtPPn.Text), "N0")
    End Sub

    ''' <summary>
    ''' Adds the line being entered to LvItems: 0 item code, 1 to 6 the key codes, 7 price, 8
    ''' quantity, 9 total, 10 to 17 the four discount pairs, 18 nominal, 19 the purchase invoice
    ''' of the lot (TxtNFP). The save, the loader and LvItems_DoubleClick read this order.
    ''' </summary>
    Private Sub ASK()
        ' The checks run in this order; the first one that fails shows its message, focuses its
        ' box and adds nothing.
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdSupplier.Focus()
            Exit Sub
        End If
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        ' Val catches a typed "0". The key filter lets only digits in, so a negative quantity
        ' cannot be typed.
        If TxtJlh.Text.Trim.Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlh.Focus()
            Exit Sub
        End If
        ' Blank percentages become "0" before they are copied into columns 10, 12, 14 and 16. Each
        ' assignment fires TextChanged and reruns HitungALL.
        If TxtDisc1.Text.Trim.Length = 0 Then TxtDisc1.Text = "0"
        If TxtDisc2.Text.Trim.Length = 0 Then TxtDisc2.Text = "0"
        If TxtDisc3.Text.Trim.Length = 0 Then TxtDisc3.Text = "0"
        If TxtDisc4.Text.Trim.Length = 0 Then TxtDisc4.Text = "0"

        ' A line is the same item when all seven codes match, trimmed and case-insensitively.
        For i As Integer = 0 To LvItems.Items.Count - 1
            ' The comparison trims both sides, so column 0 still matches even though it is stored
            ' untrimmed. TxtNFP is not part of the key, so the same item coming from two purchase
            ' invoices is refused as a duplicate.
            If TxtKdBarang.Text.Trim.ToUpper = LvItems.Items(i).Text.Trim.ToUpper And _
                TxtSO.Text.Trim.ToUpper = LvItems.Items(i).SubItems(1).Text.Trim.ToUpper And _
                TxtJenis.Text.Trim.ToUpper = LvItems.Items(i).SubItems(2).Text.Trim.ToUpper And _
                TxtMerk.Text.Trim.ToUpper = LvItems.Items(i).SubItems(3).Text.Trim.ToUpper And _
                TxtKat.Text.Trim.ToUpper = LvItems.Items(i).SubItems(4).Text.Trim.ToUpper And _
                TxtKdModal.Text.Trim.ToUpper = LvItems.Items(i).SubItems(5).Text.Trim.ToUpper And _
                TxtKdSup.Text.Trim.ToUpper = LvItems.Items(i).SubItems(6).Text.Trim.ToUpper Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next

        ' Column 0 is uppercased but not trimmed; the other code columns are trimmed too.
        Dim Baris As ListViewItem = LvItems.Items.Add(TxtKdBarang.Text.ToUpper)
        Baris.SubItems.Add(TxtSO.Text.Trim.ToUpper)
        Baris.SubItems.Add(TxtJenis.Text.Trim.ToUpper)
        Baris.SubItems.Add(TxtMerk.Text.Trim.ToUpper)
        Baris.SubItems.Add(TxtKat.Text.Trim.ToUpper)
        Baris.SubItems.Add(TxtKdModal.Text.Trim.ToUpper)
        Baris.SubItems.Add(TxtKdSup.Text.Trim.ToUpper)
        Baris.SubItems.Add(Format(ChangeDotToNothing(TxtHBeli.Text), "N0"))
        Baris.SubItems.Add(Format(Val(TxtJlh.Text), "N0"))
        ' The total is copied as displayed, already rounded by HitungALL, so column 9 holds
        ' exactly what the user saw.
        Baris.SubItems.Add(TxtTotal.Text)
        Baris.SubItems.Add(TxtDisc1.Text)
        Baris.SubItems.Add(TxtDisc11.Text)
        Baris.SubItems.Add(TxtDisc2.Text)
        Baris.SubItems.Add(TxtDisc22.Text)
        Baris.SubItems.Add(TxtDisc3.Text)
        Baris.SubItems.Add(TxtDisc33.Text)
        Baris.SubItems.Add(TxtDisc4.Text)
        Baris.SubItems.Add(TxtDisc44.Text)
        Baris.SubItems.Add(Format(Val(TxtNominal.Text), "N0"))
        Baris.SubItems.Add(TxtNFP.Text)
        ' This runs after the row is added, so the subtotal, PPN and grand total now include the
        ' new line.
        HitungALL()

        ' TxtDisc11 to TxtDisc44 are not reset here: the resets below fire TextChanged, and
        ' HitungALL rewrites them to 0. The supplier, TxtKA, TxtKet and TxtNoFak are kept, so
        ' further lines go to the same supplier.
        TxtKdBarang.Text = ""
        TxtSO.Text = ""
        TxtJenis.Text = ""
        TxtMerk.Text = ""
        TxtKat.Text = ""
        TxtKdModal.Text = ""
        TxtKdSup.Text = ""
        TxtNFP.Text = ""
        TxtStock.Text = "0"
        TxtHBeli.Text = "0"
        TxtJlh.Text = "0"
        TxtDisc1.Text = "0"
        TxtDisc2.Text = "0"
        TxtDisc3.Text = "0"
        TxtDisc4.Text = "0"
        TxtNominal.Text = "0"

        ' Yes returns to the item code for another line; No moves on to saving.
        If MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            TxtKdBarang.Focus()
        Else
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        ' Enter chain for the header: date, then return number, then supplier code; a successful
        ' lookup continues to TxtKet, then TxtNoFak.
        If e.KeyChar = Chr(13) Then TxtNoFaktur.Focus()
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdSupplier.KeyDown
        ' Once focus is in LSupplier, TxtKdSupplier_Leave sees LSupplier.Focused and skips the
        ' lookup of the partly typed code.
        If e.KeyCode = Keys.Down Then LSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' With an empty code, focus moves to the name box and the lookup returns at once.
            If TxtKdSupplier.Text.Trim.Length = 0 Then TxtNamaSupplier.Focus()
            ' The Leave handler is called directly because pressing Enter does not move focus
            ' away. The list is hidden afterwards whatever the outcome.
            TxtKdSupplier_Leave(TxtKdSupplier, e)
            LSupplier.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Looks the typed code up: a known supplier fills its name and its payables account (TxtKA,
    ''' "code | name", which the return's journal debits); an unknown one is refused and cleared.
    ''' </summary>
    Private Sub TxtKdSupplier_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.Leave
        If TxtKdSupplier.Text.Trim.Length = 0 Then Exit Sub
        ' Moving into the suggestion list must not look up the half-typed code; the list's own
        ' selection calls this handler instead.
        If LSupplier.Focused = True Then Exit Sub

        Dim Account As String = Nothing
        OpenConn()
        ' Doubling the quotes keeps a value that contains an apostrophe inside the SQL string
        ' literal.
        SQL = "select * from suppliers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
              "kode_supplier = '" & Replace(TxtKdSupplier.Text, "'", "''") & "'"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            ' Only the first matching row is read.
            If Rs.Read Then
                ' Setting the code and name here fires both TextChanged handlers, which reopen
                ' LSupplier; the hide after the If closes it again.
                TxtKdSupplier.Text = Rs("kode_supplier")
                TxtNamaSupplier.Text = Rs("nama")
                ' Account is assigned only on a match, so it stays Nothing when the code is
                ' unknown and the account block below is skipped.
                Account = General_Class.CekNULL(Rs("kode_account_hutang"))
            Else
                MessageBox.Show("Kode supplier tidak ditemukan . . ! !", Judul)
                ' Clearing the code also fires TextChanged, which hides the list for the empty
                ' text.
                TxtKdSupplier.Text = ""
                TxtNamaSupplier.Text = ""
                TxtKA.Text = ""
                TxtKdSupplier.Focus()
            End If
            LSupplier.Visible = False
        End Using
        ' The reader and connection are closed before GetAccountName is called.
        CloseConn()
        If Account IsNot Nothing Then
            TxtKA.Text = Account & " | " & GetAccountName(KodePerusahaan, Account)
            CloseConn()
            ' Focus moves on only after a match; the failure path has already returned focus to
            ' the code box.
            TxtKet.Focus()
        End If
    End Sub

    Private Sub TxtKdSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.TextChanged
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            LSupplier.Visible = False
            Exit Sub
        End If
        ' The list is shown before the query, so it appears even when no supplier matches and
        ' stays empty.
        LSupplier.Visible = True

        OpenConn()
        LSupplier.Items.Clear()
        ' Prefix match on the code, at most 25 rows, on every keystroke.
        SQL = "select top 25 * from suppliers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
              "kode_supplier like '" & Replace(TxtKdSupplier.Text, "'", "''") & "%' order by kode_supplier"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                LSupplier.Items.Add(Rs("kode_supplier")).SubItems.Add(Rs("nama"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaSupplier.KeyDown
        If e.KeyCode = Keys.Down Then LSupplier.Focus()
    End Sub

    Private Sub TxtNamaSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The lookup reads the code box, not the name.
            TxtKdSupplier_Leave(TxtNamaSupplier, e)
            LSupplier.Visible = False
        End If
    End Sub

    Private Sub TxtNamaSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaSupplier.TextChanged
        If TxtNamaSupplier.Text.Trim.Length = 0 Then
            LSupplier.Visible = False
            Exit Sub
        End If
        LSupplier.Visible = True

        OpenConn()
        LSupplier.Items.Clear()
        SQL = "select top 25 * from suppliers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
              "nama like '%" & Replace(TxtNamaSupplier.Text, "'", "''") & "%' order by nama"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                LSupplier.Items.Add(Rs("kode_supplier")).SubItems.Add(Rs("nama"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        ' Header entry ends at TxtNoFak, from which the item fields follow.
        If e.KeyChar = Chr(13) Then TxtNoFak.Focus()
    End Sub

    Private Sub TxtHBeli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHBeli.KeyPress
        ' Item entry chain: price, then quantity, then the first discount.
        If e.KeyChar = Chr(13) Then TxtJlh.Focus()
        ' Only digits and backspace are accepted; Enter has already moved focus.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtHBeli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        ' The filter below also swallows the Enter character after focus has moved. Quantity
        ' allows no decimal point, so only whole units can be entered.
        If e.KeyChar = Chr(13) Then TxtDisc1.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtJlh_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.Leave
        ' An emptied quantity box is refilled on leaving, so ASK's Val check and HitungALL never
        ' see blank text.
        If TxtJlh.Text.Trim.Length = 0 Then TxtJlh.Text = "0"
    End Sub

    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        ' Recomputed on every keystroke, so the line total follows the typing.
        HitungALL()
    End Sub

    Private Sub TxtDisc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc1.KeyPress
        ' Enter goes to the next visible tier, or adds the line when there is none. With a flag of
        ' 1, Enter in tier 1 calls ASK directly and skips the nominal box.
        If e.KeyChar = Chr(13) Then
            If TxtDisc2.Visible = True Then
                TxtDisc2.Focus()
            Else
                ASK()
            End If
        End If
        ' The dot is allowed so a percentage such as 2.5 can be typed.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.Leave
        ' Refilling a blank with "0" on leaving keeps the stored column text numeric.
        If TxtDisc1.Text.Trim.Length = 0 Then TxtDisc1.Text = "0"
    End Sub

    Private Sub TxtDisc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc2.KeyPress
        ' Same rule as tier 1: it goes on to tier 3 when visible, or adds the line when it is
        ' hidden.
        If e.KeyChar = Chr(13) Then
            If TxtDisc3.Visible = True Then
                TxtDisc3.Focus()
            Else
                ASK()
            End If
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.Leave
        If TxtDisc2.Text.Trim.Length = 0 Then TxtDisc2.Text = "0"
    End Sub

    Private Sub TxtDisc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc3.KeyPress
        ' With a flag of 3, tier 4 is hidden and Enter here adds the line.
        If e.KeyChar = Chr(13) Then
            If TxtDisc4.Visible = True Then
                TxtDisc4.Focus()
            Else
                ASK()
            End If
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.Leave
        If TxtDisc3.Text.Trim.Length = 0 Then TxtDisc3.Text = "0"
    End Sub

    Private Sub TxtDisc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc4.KeyPress
        ' The last percentage always leads to the nominal discount.
        If e.KeyChar = Chr(13) Then TxtNominal.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.Leave
        ' Same blank-to-zero rule as the other tiers.
        If TxtDisc4.Text.Trim.Length = 0 Then TxtDisc4.Text = "0"
    End Sub

    Private Sub TxtDisc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.TextChanged
        HitungALL()
    End Sub

    ''' <summary>
    ''' Toggling PPN changes only the tax and the grand total; the line total is recomputed with the
    ''' same values.
    ''' </summary>
    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        HitungALL()
    End Sub

#End Region


End Class
