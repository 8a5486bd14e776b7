Imports System.Data.SqlClient

Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the form for a new return: a fresh number, no customer, invoice or items, totals at
    ''' zero.
    ''' </summary>
    Private Sub Kosong()
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False

        TxtKdBarang.Text = ""
        ' TglFaktur is reset before the number is built, so the number's date prefix always comes
        ' from today.
        TglFaktur.Value = Now.Date
        ' The number is the date as yyMMdd plus "RJ", eight characters in all, which is why
        ' Get_Last_Number compares Left(no_retur_jual,8) with that same prefix for this company.
        ' The counter therefore follows earlier returns of the same day and the same company only.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RJ" & General_Class.Get_Last_Number("retur_penjualan", "no_retur_jual", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_jual,8)", Format(TglFaktur.Value, "yyMMdd") & "RJ")

        TxtKdCust.Text = "" : TxtNamaCust.Text = "" : TxtKategori.Text = "" : TxtKA.Text = ""
        TxtKet.Text = "" : TxtNoFak.Text = ""
        TxtSO.Text = "" : TxtJenis.Text = "" : TxtMerk.Text = "" : TxtKat.Text = ""
        TxtKdModal.Text = "" : TxtKdSup.Text = "" : TxtNFP.Text = ""
        ' Numeric boxes get "0" rather than an empty string. TxtHJual, TxtJlh and TxtDisc1 to
        ' TxtDisc4 each raise TextChanged here, so HitungALL runs several times during the reset.
        TxtStock.Text = "0" : TxtHJual.Text = "0" : TxtJlh.Text = "0" : TxtTotal.Text = "0"
        TxtDisc1.Text = "0" : TxtDisc11.Text = "0" : TxtDisc2.Text = "0" : TxtDisc22.Text = "0"
        TxtDisc3.Text = "0" : TxtDisc33.Text = "0" : TxtDisc4.Text = "0" : TxtDisc44.Text = "0"
        TxtNominal.Text = "0"

        ' The lists are emptied before HitungALL below, so the quantity, sub total, PPN and grand
        ' total all come out as 0.
        LvItems.Items.Clear()
        LDummy.Items.Clear()
        LBarang.Items.Clear()
        LCustomer.Items.Clear()
        ' Unticking raises CheckedChanged only when the box was ticked, which runs HitungALL once
        ' more.
        ChkPPn.Checked = False
        HitungALL()

        ' Both suggestion lists end hidden, whatever the text changes above did to them.
        LCustomer.Visible = False
        LBarang.Visible = False
    End Sub

    ''' <summary>
    ''' Works out the line being entered (price times quantity, the four discounts one after the
    ''' other, then the nominal discount) and the return's totals from the listed items: quantity,
    ''' sub total, PPN at 11% when ticked and the grand total.
    ''' </summary>
    Private Sub HitungALL()
        Dim Total, HD As Double
        Dim Jumlah As Integer
        Dim SubTotal As Double

        ' Each percentage is applied to what is left after the previous one, not to the original
        ' amount. Price 100000 and quantity 2 give 200000. Disc1 10 takes 20000, leaving 180000.
        ' Disc2 5 takes 9000, leaving 171000. Disc3 and Disc4 at 0 take nothing, and a nominal of
        ' 1000 leaves 170000.
        Total = ChangeDotToNothing(TxtHJual.Text) * ChangeDotToNothing(TxtJlh.Text)
        ' Each discount amount keeps two decimals for the running total, while its box shows it
        ' rounded to a whole number.
        HD = Math.Round((Total / 100) * ChangeDotToComma(TxtDisc1.Text), 2)
        TxtDisc11.Text = Format(HD, "N0")
        Total = Total - HD
        HD = Math.Round((Total / 100) * ChangeDotToComma(TxtDisc2.Text), 2)
        TxtDisc22.Text = Format(HD, "N0")
        Total = Total - HD
        HD = Math.Round((Total / 100) * ChangeDotToComma(TxtDisc3.Text), 2)
        TxtDisc33.Text = Format(HD, "N0")
        Total = Total - HD
        HD = Math.Round((Total / 100) * ChangeDotToComma(TxtDisc4.Text), 2)
        TxtDisc44.Text = Format(HD, "N0")
        Total = Total - HD - ChangeDotToNothing(TxtNominal.Text)
        ' The line total is rounded half away from zero: 170000.5 shows as 170,001.
        TxtTotal.Text = Format(Math.Round(Total, 0, MidpointRounding.AwayFromZero), "N0")

        ' Quantity is column 8 and the line total column 9 of each listed item.
        Jumlah = 0
        SubTotal = 0
        For I As Integer = 0 To LvItems.Items.Count - 1
            ' Only the listed items count here, not the line still being entered. CInt rounds the
            ' running quantity after every addition.
            Jumlah = CInt(Jumlah + ChangeDotToNothing(LvItems.Items(I).SubItems(8).Text))
            SubTotal = SubTotal + ChangeDotToNothing(LvItems.Items(I).SubItems(9).Text)
        Next
        TxtTotalJlh.Text = Format(Jumlah, "N0")
        TxtSubTotal.Text = Format(SubTotal, "N0")
        If ChkPPn.Checked = True Then
            ' Math.Round without a mode rounds halves to even. A sub total of 170000 gives PPN
            ' 18,700.
            TxtPPn.Text = Format(Math.Round(SubTotal * 0.11), "N0")
        Else
            TxtPPn.Text = "0"
        End If
        ' The grand total reads the PPN back from its formatted text rather than reusing the
        ' computed value. With the example above it is 188,700.
        TxtGrandTotal.Text = Format(SubTotal + ChangeDotToNothing(TxtPPn.Text), "N0")
    End Sub

    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        ' Ticking or unticking PPN recomputes the totals at once.
        HitungALL()
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        ' Enter walks the header fields in order: date, then return number, then customer code.
        If e.KeyChar = Chr(13) Then TxtNoFaktur.Focus()
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdCust.Focus()
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' With no code typed, Enter moves to the name box so the customer can be searched by
            ' name instead.
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
            Else
                ' The lookup runs at once, without waiting for focus to leave. Moving focus to
                ' TxtKet then raises Leave, which returns early only if the code box is blank by
                ' then or the list has focus.
                TxtKdCust_Leave(TxtKdCust, e)
                LCustomer.Visible = False
                TxtKet.Focus()
            End If
        End If
        ' Apostrophes are dropped as typed. The queries still double any that arrive in pasted
        ' text.
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' A return is made for a known customer: the code fills the name, category and receivable
    ''' account ("code | name", the journal takes the code); an unknown code is refused.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' Down moves into the list to pick a customer, which is no lookup yet.
        If LCustomer.Focused Then Exit Sub
        OpenConn()
        ' The account name comes through a left join wrapped in isnull. An account code with no
        ' row in accounts therefore shows as "code | " with an empty name.
        SQL = "select a.kode_kategori,a.kode_customer,a.nama,a.kode_account_piutang,isnull(b.keterangan,'') as nama_account "
        SQL = SQL & "from customers as a left outer join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account_piutang = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using Ds As DataSet = Binding(SQL, False)
            ' The connection is closed first: the assignments below run the list lookups.
            CloseConn()
            If Ds.Tables("MyTable").Rows.Count <> 0 Then
                With Ds.Tables("MyTable").Rows(0)
                    TxtKdCust.Text = .Item("kode_customer")
                    TxtNamaCust.Text = General_Class.CekNULL(.Item("nama"))
                    TxtKategori.Text = .Item("kode_kategori")
                    ' KCustomerUmum is used when the customer has no receivable account of its
                    ' own.
                    If General_Class.CekNULL(.Item("kode_account_piutang")) = "" Then
                        TxtKA.Text = KCustomerUmum
                    Else
                        TxtKA.Text = .Item("kode_account_piutang") & " | " & .Item("nama_account")
                    End If
                End With
            Else
                ' After the warning, the customer fields are emptied and focus goes back to the
                ' code box. Clearing the code also hides the list through TextChanged.
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKdCust.Text = "" : TxtNamaCust.Text = "" : TxtKategori.Text = "" : TxtKA.Text = ""
                TxtKdCust.Focus()
            End If
        End Using
        ' The assignments above show the list again through TextChanged.
        LCustomer.Visible = False
    End Sub

    Private Sub TxtKdCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        ' A blank code hides the suggestions without running a query.
        If TxtKdCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        ' Each change to the code, including assignments made in code, runs a new prefix search.
        CariCustomer("kode_customer", TxtKdCust.Text)
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        ' The customer is picked from the list that the typed name brings up.
        If e.KeyChar = Chr(13) AndAlso LCustomer.Items.Count <> 0 Then LCustomer.Focus()
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNamaCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        ' A name search is prefix based too, so typing the start of a name narrows the list.
        CariCustomer("nama", TxtNamaCust.Text)
    End Sub

    ''' <summary>
    ''' Lists the customers whose Column starts with Value, in the columns code, name, category that
    ''' LCustomer_DoubleClick reads.
    ''' </summary>
    Private Sub CariCustomer(ByVal Column As String, ByVal Value As String)
        ' The list is shown and emptied before the query, so a search with no match leaves it
        ' visible but empty.
        LCustomer.Visible = True
        LCustomer.Items.Clear()
        OpenConn()
        ' The list is capped at 40 rows, prefix matched and sorted by the searched column. Column
        ' is placed into the SQL text as given, and the callers here pass only kode_customer or
        ' nama.
        SQL = "select top 40 kode_customer,nama,kode_kategori from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & Column & " like '" & Replace(Value, "'", "''") & "%' order by " & Column
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                Lv = LCustomer.Items.Add(Rd.Item("kode_customer"))
                Lv.SubItems.Add(General_Class.CekNULL(Rd.Item("nama")))
                Lv.SubItems.Add(Rd.Item("kode_kategori"))
            Loop
        End Using
        ' The connection is closed only after the reader's Using block has disposed it.
        CloseConn()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        ' Enter moves on to TxtNoFak. An apostrophe is dropped as in the customer boxes.
        If e.KeyChar = Chr(13) Then TxtNoFak.Focus()
        If e.KeyChar = "'"c Then e.KeyChar = Chr(0)
    End Sub

#Region "Hitung"
    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        ' Enter is handled first, and the filter below then blanks it because it is not a digit,
        ' so it moves focus without reaching the text. Price and quantity accept only digits and
        ' backspace.
        If e.KeyChar = Chr(13) Then TxtJlh.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtHJual_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJual.TextChanged
        ' Each keystroke in the price recomputes the line and the totals.
        HitungALL()
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then TxtDisc1.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtJlh_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.Leave
        ' An emptied quantity becomes "0" on leaving. That change raises TextChanged, so the
        ' totals are recomputed with a zero quantity.
        If TxtJlh.Text.Trim.Length = 0 Then TxtJlh.Text = "0"
    End Sub

    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc1.KeyPress
        If e.KeyChar = Chr(13) Then TxtDisc2.Focus()
        ' Discount boxes also accept a dot, so a percentage such as 2.5 can be typed.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.Leave
        ' A discount left blank is put back to "0", so HitungALL always has a number for every
        ' discount step.
        If TxtDisc1.Text.Trim.Length = 0 Then TxtDisc1.Text = "0"
    End Sub

    Private Sub TxtDisc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc2.KeyPress
        If e.KeyChar = Chr(13) Then TxtDisc3.Focus()
        ' Enter moves on through the discounts in order: Disc1, Disc2, Disc3, Disc4.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.Leave
        If TxtDisc2.Text.Trim.Length = 0 Then TxtDisc2.Text = "0"
    End Sub

    Private Sub TxtDisc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc3.KeyPress
        If e.KeyChar = Chr(13) Then TxtDisc4.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.Leave
        If TxtDisc3.Text.Trim.Length = 0 Then TxtDisc3.Text = "0"
    End Sub

    Private Sub TxtDisc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtDisc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc4.KeyPress
        ' The nominal discount comes last; Enter there adds the item.
        If e.KeyChar = Chr(13) Then TxtNominal.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtDisc4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.Leave
        ' Blanking the last discount resets it to "0" too, which recomputes the line without that
        ' discount.
        If TxtDisc4.Text.Trim.Length = 0 Then TxtDisc4.Text = "0"
    End Sub

    Private Sub TxtDisc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.TextChanged
        HitungALL()
    End Sub
#End Region

End Class
