' Backs the item master form's search, report printing and purchase-price calculator. Search and
' print build the same filter from the date-range and column/value checkboxes; search lists every
' matching row in LvBarang, while print only checks that a row exists and then hands a matching
' Crystal selection formula to the report shown in Print_Form. Edits to the purchase price, the
' four discount boxes or the tax checkbox all run Hitung, which applies the discounts one after
' another, strips tax when asked, and fills the selling price from HargaJual's tier tables. Each
' query runs between OpenConn and CloseConn through the shared SQL field, and the supplier-related
' handlers share xSplit.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic

Partial Public Class Master_Barang
    Inherits System.Windows.Forms.Form

    Private Sub BtnCari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' With neither filter ticked the handler returns before touching the list, so the previous
        ' results stay on screen and the whole company's items are never loaded at once.
        If ChkTgl.Checked = False And ChkKolom.Checked = False Then Exit Sub

        OpenConn()
        LvBarang.Items.Clear()
        ' Every query is limited to the current company; the trailing space lets the optional
        ' "and" clauses be appended directly.
        SQL = "Select * From barang where kode_perusahaan = '" & KodePerusahaan & "' "

        If ChkTgl.Checked = True Then
            ' The picked dates are widened to whole days, so a range from one day to a later one
            ' includes entries from 00:00:00 on the first day through 23:59:59 on the last, both
            ' ends inclusive.
            SQL = SQL & "and tgl_input between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "'"
        End If

        If ChkKolom.Checked = True Then
            ' The column name comes from the combo and is bracket-quoted by NamaKolomSQL, and
            ' quotes in the value are doubled; the % on both sides makes it a substring match.
            SQL = SQL & "and " & NamaKolomSQL(CmbKolom.Text) & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        End If

        ' Rows come back grouped by owner, type, brand and category, then by item code.
        SQL = SQL & "order by kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang"

        Using RsTemp = Open(SQL, False)
            Dim mItem As ListViewItem
            Do While RsTemp.Read

                ' The owner code fills the first column, and each SubItems.Add that follows fills
                ' the next ListView column in order, so adding or removing one shifts every later
                ' column.
                mItem = LvBarang.Items.Add(RsTemp("kode_stock_owner"))

                mItem.SubItems.Add(RsTemp("kode_Jenis"))
                mItem.SubItems.Add(RsTemp("kode_Merk"))
                mItem.SubItems.Add(RsTemp("kode_Kategori"))
                mItem.SubItems.Add(RsTemp("kode_barang"))
                ' Money columns use N0, meaning whole numbers with group separators, while
                ' percentage columns below use N2.
                mItem.SubItems.Add(Format(RsTemp("harga_beli"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("harga_jual"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("harga_beli_awal"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("ppn"), "N2"))
                mItem.SubItems.Add(Format(RsTemp("disc1"), "N2"))
                mItem.SubItems.Add(Format(RsTemp("rp_disc1"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("disc2"), "N2"))
                mItem.SubItems.Add(Format(RsTemp("rp_disc2"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("disc3"), "N2"))
                mItem.SubItems.Add(Format(RsTemp("rp_disc3"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("disc4"), "N2"))
                mItem.SubItems.Add(Format(RsTemp("rp_disc4"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("harga_beli_bersih"), "N0"))
                mItem.SubItems.Add(Format(RsTemp("harga_beli_ppn"), "N0"))
                mItem.SubItems.Add(RsTemp("kode_modal"))
                mItem.SubItems.Add(RsTemp("kode_supplier"))
                mItem.SubItems.Add(RsTemp("Nama"))
                mItem.SubItems.Add(RsTemp("satuan"))
                mItem.SubItems.Add(Format(RsTemp("stock"), "N0"))
                mItem.SubItems.Add(RsTemp("aktif"))
                ' Null dates still add an empty subitem so the columns after them stay aligned.
                If IsDBNull(RsTemp("tgl_input")) = False Then mItem.SubItems.Add(Format(RsTemp("tgl_input"), "dd MMM yyyy HH:mm:ss")) Else mItem.SubItems.Add("")
                If IsDBNull(RsTemp("tgl_update")) = False Then mItem.SubItems.Add(Format(RsTemp("tgl_update"), "dd MMM yyyy HH:mm:ss")) Else mItem.SubItems.Add("")
                mItem.SubItems.Add(RsTemp("garansi"))
                mItem.SubItems.Add(General_Class.CekZERO(RsTemp("garansi_baterai")))
                mItem.SubItems.Add(General_Class.CekNULL(RsTemp("bonus")))
                mItem.SubItems.Add(Format(General_Class.CekZERO(RsTemp("modal_non_value")), "N0"))
            Loop
        End Using

        ' The connection is closed only after the Using block has disposed the reader.
        CloseConn()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Same guard as the search: without a filter nothing is printed.
        If ChkTgl.Checked = False And ChkKolom.Checked = False Then Exit Sub

        Dim CrWhere As String = ""
        Dim CrSubTitle As String = ""

        OpenConn()
        ' Only one row is fetched, to learn whether anything matches; the Crystal formula built
        ' next applies the same filter inside the report.
        SQL = "Select top 1 kode_barang From barang where kode_perusahaan = '" & KodePerusahaan & "' "

        ' Crystal formula syntax puts fields in braces, dates between # marks and uses * as the
        ' wildcard, so each filter is written twice in two dialects.
        CrWhere = "{Barang.Kode_Perusahaan} = '" & KodePerusahaan & "'"

        If ChkTgl.Checked = True Then
            SQL = SQL & "and tgl_input between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "'"

            CrWhere = CrWhere & "AND {Barang.Tgl_Input} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# AND "
            CrWhere = CrWhere & "{Barang.Tgl_Input} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

            ' The subtitle shows the date range as "Tanggal Input : <from> s/d <to>" in
            ' day-month-year form.
            CrSubTitle = CrSubTitle & "Tanggal Input : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy")
        End If

        If ChkKolom.Checked = True Then
            SQL = SQL & "and " & NamaKolomSQL(CmbKolom.Text) & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "

            ' Unlike the SQL, the combo text is used unquoted as the Crystal field name, so each
            ' combo entry must be valid both as a SQL column and as a Barang field in the report.
            CrWhere = CrWhere & "AND {Barang." & CmbKolom.Text & "} like '*" & TxtValue.Text.Replace("'", "''") & "*' "

            ' vbCr puts the column filter on its own line under the date line in the report title.
            CrSubTitle = CrSubTitle & vbCr & CmbKolom.Text & " : " & TxtValue.Text
        End If

        Using RsTemp = Binding(SQL, False)
            ' When nothing matches, no report opens and no message is shown.
            If RsTemp.Tables("MyTable").Rows.Count <> 0 Then
                Dim Report As New Master_Barang_Rpt

                With Print_Form
                    Report.SetDataSource(RsTemp)
                    Report.SetDatabaseLogon(CUserID, CPassword, CServer, CDatabase)
                    Report.RecordSelectionFormula = CrWhere
                    Report.SummaryInfo.ReportTitle = CrSubTitle
                    ' The suffix is added only once, so printing repeatedly doesn't keep
                    ' lengthening the window title.
                    If Not .Text.EndsWith(" | Daftar Barang") Then .Text &= " | Daftar Barang"
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using

        CloseConn()
    End Sub

    Private Function NamaKolomSQL(ByVal Nama As String) As String
        ' Trimmed names are wrapped in brackets with any "]" doubled, so "a]b" becomes "[a]]b]"
        ' and stays a single identifier.
        Return "[" & Nama.Trim.Replace("]", "]]") & "]"
    End Function

    Private Sub TxtGaransi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtGaransi.KeyPress
        ' Enter moves on to the battery-warranty box; the next line then swallows every key except
        ' digits and backspace by replacing it with Chr(0), Enter included.
        If e.KeyChar = Chr(13) Then TxtGrsBat.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8))) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtD1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD1.KeyPress
        If e.KeyChar = Chr(13) Then TxtD2.Focus()

        ' KeyPress fires before the typed character reaches the box, so this Hitung sees the old
        ' text; TxtD1_TextChanged recomputes once the text has changed.
        Hitung()
        ' Discount boxes also accept ".", so percentages such as 2.5 can be typed; Val always
        ' reads "." as the decimal point.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8)) Or (e.KeyChar = "."c)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtD2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD2.KeyPress
        ' Enter moves from the second discount to the third.
        If e.KeyChar = Chr(13) Then TxtD3.Focus()

        Hitung()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8)) Or (e.KeyChar = "."c)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtD3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD3.KeyPress
        ' Enter moves from the third discount to the fourth.
        If e.KeyChar = Chr(13) Then TxtD4.Focus()

        Hitung()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8)) Or (e.KeyChar = "."c)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtD4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD4.KeyPress
        ' Enter leaves the last discount for the purchase-price box.
        If e.KeyChar = Chr(13) Then TxtHBeli1.Focus()

        Hitung()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8)) Or (e.KeyChar = "."c)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtHBeli1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHBeli1.KeyPress
        ' The purchase price takes whole digits only, with no decimal point.
        If e.KeyChar = Chr(13) Then ChkPPn.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8))) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtHBeli1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli1.Leave
        ' The supplier combo text is split on "|" and its first part, trimmed, is used as the
        ' supplier code; text without "|" is used whole.
        xSplit = CmbSupplier.Text.Split("|")
        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
        Hitung()
    End Sub

    Private Sub TxtHBeli1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli1.TextChanged
        Hitung()
    End Sub

    ''' <summary>
    ''' Applies the four discounts in sequence, each on what remains after the previous one.
    ''' Example: price 100000 with 10 and 5 gives Disc1 = 10000, leaving 90000, then Disc2 = 4500,
    ''' leaving 85500; with tax ticked TxtHBeli3 becomes Round(85500 / 1.11) = 77027 and TxtHBeli2
    ''' stays 85500, while unticked both are 85500.
    ''' </summary>
    Private Sub Hitung()
        ' Dividing by 1.11 takes an 11% tax back out of a tax-inclusive amount.
        Dim PPn As Double = 1.11
        Dim Disc1 As Double
        Dim Disc2 As Double
        Dim Disc3 As Double
        Dim Disc4 As Double
        Dim NHB1 As Double
        Dim NHB2 As Double

        NHB1 = Val(TxtHBeli1.Text)
        NHB2 = Val(TxtHBeli1.Text)

        ' Val gives 0 for empty or non-numeric text, so a blank discount removes nothing;
        ' Math.Round rounds half to even, so 12.5 becomes 12.
        Disc1 = Math.Round(NHB1 * Val(TxtD1.Text) / 100, 0)
        TxtRp1.Text = Format(Disc1, "N0")
        NHB1 -= Disc1

        Disc2 = Math.Round(NHB1 * Val(TxtD2.Text) / 100, 0)
        TxtRp2.Text = Format(Disc2, "N0")
        NHB1 -= Disc2

        Disc3 = Math.Round(NHB1 * Val(TxtD3.Text) / 100, 0)
        TxtRp3.Text = Format(Disc3, "N0")
        NHB1 -= Disc3

        Disc4 = Math.Round(NHB1 * Val(TxtD4.Text) / 100, 0)
        TxtRp4.Text = Format(Disc4, "N0")
        NHB1 -= Disc4

        If ChkPPn.Checked = True Then
            TxtHBeli3.Text = Math.Round(NHB1 / PPn, 0) : TxtHBeli2.Text = NHB1
        Else
            TxtHBeli3.Text = Math.Round(NHB1, 0) : TxtHBeli2.Text = Math.Round(NHB1, 0)
        End If

        TxtHBeli4.Text = 0

        Dim Harga_Beli As Double = 0

        ' The selling price is based on the gross price typed in TxtHBeli1, not on the discounted
        ' net.
        If TxtHBeli1.Text.Trim.Length = 0 Then
            Harga_Beli = 0
        Else
            Harga_Beli = Val(TxtHBeli1.Text)
        End If

        TxtHJual.Text = HargaJual(CmbJenis.Text, CmbMerk.Text, Harga_Beli)
    End Sub

    ''' <summary>
    ''' Looks up a fixed selling price from the type and brand codes and the purchase price,
    ''' returned as text. Type "SPR" with a brand containing "KACA" (any case), type "TALI JAM", and
    ''' "SPR" with other brands each have their own table; at 30000 they give 75000, 75000 and
    ''' 100000. Other types, negative prices and prices above a table's top band return 0, as do
    ''' fractional prices falling between two whole-number bands, for example 9999.5.
    ''' </summary>
    Public Function HargaJual(ByVal Kode_Jenis As String, ByVal Kode_Merk As String, ByVal Harga_Beli As Double) As String
        If Kode_Jenis.Trim.ToUpper = "SPR" And InStr(Kode_Merk.Trim.ToUpper, "KACA", CompareMethod.Text) <> 0 Then
            Select Case Harga_Beli
                Case 0 To 9999 : Return 25000
                Case 10000 To 24999 : Return 50000
                Case 25000 To 49999 : Return 75000
                Case 50000 To 74999 : Return 100000
                Case 75000 To 99999 : Return 150000
                Case 100000 To 124999 : Return 175000
                Case 125000 To 149999 : Return 225000
                Case 150000 To 999999999 : Return 275000
                Case Else : Return 0
            End Select

        ElseIf Kode_Jenis.Trim.ToUpper = "TALI JAM" Then
            ' The strap table starts like the glass one but differs from the 125000 band on and
            ' has more bands, ending at 450000.
            Select Case Harga_Beli
                Case 0 To 9999 : Return 25000
                Case 10000 To 24999 : Return 50000
                Case 25000 To 49999 : Return 75000
                Case 50000 To 74999 : Return 100000
                Case 75000 To 99999 : Return 150000
                Case 100000 To 124999 : Return 175000
                Case 125000 To 149999 : Return 200000
                Case 150000 To 174999 : Return 275000
                Case 175000 To 199999 : Return 350000
                Case 200000 To 299999 : Return 425000
                Case 300000 To 999999999 : Return 450000
                Case Else : Return 0
            End Select

        ElseIf Kode_Jenis.Trim.ToUpper = "SPR" And InStr(Kode_Merk.Trim.ToUpper, "KACA", CompareMethod.Text) = 0 Then
            ' Other SPR brands have wider bands up to 1599999; anything above that returns 0.
            Select Case Harga_Beli
                Case 0 To 9999 : Return 50000
                Case 10000 To 24999 : Return 75000
                Case 25000 To 49999 : Return 100000
                Case 50000 To 74999 : Return 125000
                Case 75000 To 99999 : Return 150000
                Case 100000 To 124999 : Return 200000
                Case 125000 To 149999 : Return 250000
                Case 150000 To 199999 : Return 300000
                Case 200000 To 299999 : Return 375000
                Case 300000 To 399999 : Return 475000
                Case 400000 To 499999 : Return 600000
                Case 500000 To 599999 : Return 725000
                Case 600000 To 699999 : Return 875000
                Case 700000 To 799999 : Return 1025000
                Case 800000 To 899999 : Return 1175000
                Case 900000 To 999999 : Return 1325000
                Case 1000000 To 1099999 : Return 1475000
                Case 1100000 To 1199999 : Return 1625000
                Case 1200000 To 1299999 : Return 1775000
                Case 1300000 To 1399999 : Return 1925000
                Case 1400000 To 1499999 : Return 2075000
                Case 1500000 To 1599999 : Return 2225000
                Case Else : Return 0
            End Select
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' The TextChanged handlers catch every change to a discount, including text set in code by
    ''' GetSupplierDisc, so the net and selling prices always follow the current discounts.
    ''' </summary>
    Private Sub TxtD1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD1.TextChanged
        Hitung()
    End Sub

    Private Sub TxtD2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD2.TextChanged
        Hitung()
    End Sub

    Private Sub TxtD3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD3.TextChanged
        Hitung()
    End Sub

    Private Sub TxtD4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD4.TextChanged
        Hitung()
    End Sub

    Private Sub GetSupplierDisc(ByVal KodeSupplier As String, ByVal KodeJenis As String, ByVal KodeMerk As String)
        ' If any key is empty, the discount boxes keep their current values.
        If KodeSupplier.Trim.Length = 0 Then Exit Sub
        If KodeJenis.Trim.Length = 0 Then Exit Sub
        If KodeMerk.Trim.Length = 0 Then Exit Sub

        OpenConn()
        SQL = "Select disc1,disc2,disc3,disc4 "
        SQL = SQL & "from suppliers_diskon "
        SQL = SQL & "where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and kode_supplier = '" & KodeSupplier.Replace("'", "''") & "' and "
        SQL = SQL & "kode_jenis = '" & KodeJenis.Replace("'", "''") & "' and kode_merk = '" & KodeMerk.Replace("'", "''") & "'"

        Using RsTemp = Open(SQL, False)
            ' Only the first matching row is used; when no row exists all four discounts are reset
            ' to 0.
            If RsTemp.Read Then
                ' Each assignment raises that box's TextChanged, so Hitung runs once per box here
                ' as well.
                TxtD1.Text = ChangeCommaToDot(RsTemp("disc1"))
                TxtD2.Text = ChangeCommaToDot(RsTemp("disc2"))
                TxtD3.Text = ChangeCommaToDot(RsTemp("disc3"))
                TxtD4.Text = ChangeCommaToDot(RsTemp("disc4"))
            Else
                TxtD1.Text = "0"
                TxtD2.Text = "0"
                TxtD3.Text = "0"
                TxtD4.Text = "0"
            End If
        End Using

        CloseConn()
    End Sub

    Private Sub CmbSupplier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSupplier.SelectedIndexChanged
        ' A supplier change runs CekBarang, loads that supplier's discounts for the chosen type
        ' and brand, then recalculates once more.
        xSplit = CmbSupplier.Text.Split("|")
        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
        GetSupplierDisc(xSplit(0).Trim, CmbJenis.Text, CmbMerk.Text)
        Hitung()
    End Sub

    Private Sub CmbSO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSO.SelectedIndexChanged
        ' Changing the owner only reruns CekBarang; prices are not recalculated.
        xSplit = CmbSupplier.Text.Split("|")
        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
    End Sub

    Private Sub CmbKat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKat.SelectedIndexChanged
        ' Changing the category also only reruns CekBarang, with no recalculation.
        xSplit = CmbSupplier.Text.Split("|")
        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
    End Sub

    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPPn.KeyPress
        ' Enter moves from the tax checkbox to the unit box.
        If e.KeyChar = Chr(13) Then TxtSatuan.Focus()
    End Sub

    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        ' Ticking or unticking tax switches TxtHBeli3 between the net and the net divided by 1.11.
        Hitung()
    End Sub

    Private Sub TxtBonus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBonus.KeyPress
        ' Enter moves from the bonus box to the non-value capital box.
        If e.KeyChar = Chr(13) Then TxtModalNV.Focus()
    End Sub

    Private Sub TxtModalNV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtModalNV.KeyPress
        ' Enter moves focus to the save button; only digits and backspace are accepted.
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8))) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtGrsBat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtGrsBat.KeyPress
        ' Enter moves from the battery-warranty box to the active checkbox, again accepting only
        ' digits and backspace.
        If e.KeyChar = Chr(13) Then ChkAktif.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8))) Then e.KeyChar = Chr(0)
    End Sub
End Class
