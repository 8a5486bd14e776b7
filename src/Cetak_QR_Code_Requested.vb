' Lets the current user find purchase-detail rows that still have a remaining quantity and belong
' to a stock owner with cetak_qr 'Y', then collect them into a request list (Lv2) with how many QR
' labels each should get. Saving inserts the new rows into QR_Request as pending requests that
' name an authorising user. Printing prints labels only for requests whose otorisasi is 'Y'. In
' one transaction, printing also marks every 'Y' or 'X' request as printed and bumps the purchase
' row's Counter. Kosong reloads the form from the database after every save or print, and
' HitungJlh recomputes the totals after each change to Lv2.
Imports System.Data.SqlClient
Imports ZXing

Public Class Cetak_QR_Code_Requested
    ''' <summary>
    ''' Shared by every loader and BtnTambah; it always refers to whichever item was added last to
    ''' either list.
    ''' </summary>
    Dim LV As ListViewItem
    ''' <summary>
    ''' The label colours match the row colours set in Kosong: aqua for status 'T', red for 'X',
    ''' green for any other value.
    ''' </summary>
    Private Sub Cetak_QR_Code_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtValue.Focus()
        LblT.BackColor = Color.Aqua
        LblY.BackColor = Color.Green
        LblX.BackColor = Color.Red
    End Sub
    ''' <summary>
    ''' Resets the whole form and reloads it from the database. It reads the authorisers and this
    ''' user's unprinted requests in one connection, then refreshes the totals. Lv2 column 13 has
    ''' width 0, so the new-row flag it holds stays hidden from the user.
    ''' </summary>
    Private Sub Kosong()
        Lv1.Columns(0).Width = 100
        Lv1.Columns(1).Width = 70
        Lv1.Columns(2).Width = 70
        Lv1.Columns(3).Width = 110
        Lv1.Columns(4).Width = 80
        Lv1.Columns(5).Width = 140
        Lv1.Columns(6).Width = 70
        Lv1.Columns(7).Width = 70
        Lv1.Columns(8).Width = 45
        Lv1.Columns(9).Width = 45
        Lv1.Columns(10).Width = 70
        Lv1.Columns(11).Width = 60
        Lv2.Columns(0).Width = 100
        Lv2.Columns(1).Width = 70
        Lv2.Columns(2).Width = 70
        Lv2.Columns(3).Width = 110
        Lv2.Columns(4).Width = 80
        Lv2.Columns(5).Width = 140
        Lv2.Columns(6).Width = 70
        Lv2.Columns(7).Width = 70
        Lv2.Columns(8).Width = 45
        Lv2.Columns(9).Width = 45
        Lv2.Columns(10).Width = 45
        Lv2.Columns(11).Width = 70
        Lv2.Columns(12).Width = 60
        Lv2.Columns(13).Width = 0
        Lv2.Columns(14).Width = 60
        Lv2.Columns(15).Width = 50
        Lv1.Items.Clear()
        Lv2.Items.Clear()
        CmbParam.Items.Clear()
        ' These entries are column names of Purchase_Details; BtnCari puts the selected text
        ' straight after "a." in its filter.
        CmbParam.Items.Add("No_Faktur")
        CmbParam.Items.Add("Kode_Stock_Owner")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")
        CmbParam.Items.Add("Kode_Kategori")
        CmbParam.Items.Add("Kode_Barang")
        CmbParam.Items.Add("Kode_Modal")
        CmbParam.Items.Add("Kode_Supplier")
        CmbParam.Items.Add("Urut")
        ' Index 5 is Kode_Barang, the default search column.
        CmbParam.SelectedIndex = 5
        CmbParam.Focus()
        TxtGJlh.Text = "0"
        TxtGReq.Text = ""
        TxtGStock.Text = ""
        OpenConn()
        CmbOto.Items.Clear()
        ' Fills the authoriser list with users of the same company who have userlevel '1' and
        ' hak_otorisasi 'Y'. BtnSimpan refuses to save until one is chosen.
        Using Rd As SqlDataReader = Open("select userid from users where kode_perusahaan = '" & KodePerusahaan & "' and userlevel = '1' and hak_otorisasi = 'Y' order by userid", False)
            While Rd.Read
                CmbOto.Items.Add(Rd!userid)
            End While
        End Using
        ' Loads only requests not yet printed (sudah_cetak 'T') that the current user made,
        ' whatever their otorisasi status.
        SQL = "Select * From QR_Request "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and sudah_cetak = 'T' and "
        SQL = SQL & "diminta_oleh = '" & UserID & "'"
        Using Rd As SqlDataReader = Open(SQL, False)
            While Rd.Read
                ' Lv2 columns: 0 no_faktur, 1–7 codes, 8 stock, 9 jumlah, 10 print count, 11
                ' price, 12 urut, 13 new-row flag, 14 nomor, 15 otorisasi. Every other method
                ' indexes by these positions.
                LV = Lv2.Items.Add(Rd.Item("no_faktur"))
                LV.SubItems.Add(Rd.Item("kode_stock_owner"))
                LV.SubItems.Add(Rd.Item("kode_jenis"))
                LV.SubItems.Add(Rd.Item("kode_merk"))
                LV.SubItems.Add(Rd.Item("kode_kategori"))
                LV.SubItems.Add(Rd.Item("kode_barang"))
                LV.SubItems.Add(Rd.Item("kode_modal"))
                LV.SubItems.Add(Rd.Item("kode_supplier"))
                LV.SubItems.Add(Rd.Item("stock"))
                LV.SubItems.Add(Rd.Item("jumlah"))
                LV.SubItems.Add(Rd.Item("jlh_cetak_qr"))
                LV.SubItems.Add(Format(Rd!harga_jual, "N0"))
                LV.SubItems.Add(Rd.Item("urut"))
                ' "0" marks a row that is already saved, so BtnSimpan will not insert it again.
                LV.SubItems.Add("0")
                LV.SubItems.Add(Rd.Item("nomor"))
                LV.SubItems.Add(Rd.Item("otorisasi"))
                ' BtnPrint prints only rows with 'Y' (shown green). It marks 'X' rows as printed
                ' without printing them and leaves 'T' rows pending.
                If Rd.Item("otorisasi") = "T" Then
                    LV.BackColor = Color.Aqua
                Else
                    If Rd.Item("otorisasi") = "X" Then
                        LV.BackColor = Color.Red
                    Else
                        LV.BackColor = Color.Green
                    End If
                End If
            End While
        End Using
        CloseConn()
        TxtValue.Text = ""
        HitungJlh()
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the value box runs the search. Passing Nothing works because BtnCari_Click never
    ''' reads its arguments.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Searches Purchase_Details for rows with a non-zero sisa whose stock owner has cetak_qr 'Y'
    ''' and whose chosen column contains the value. The matches go into Lv1: columns 0–7 codes, 8
    ''' sisa, 9 jumlah, 10 price, 11 urut.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If TxtValue.Text.Trim.Length = 0 Then
            MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtValue.Focus()
            Exit Sub
        End If
        OpenConn()
        Lv1.Items.Clear()
        SQL = "Select a.No_Faktur,a.Kode_Stock_Owner,a.Kode_Jenis,a.Kode_Merk,a.Kode_Kategori,a.Kode_Barang,a.Kode_Modal,a.Kode_Supplier,a.Urut,a.jumlah,a.Harga_Jual,a.Sisa,b.cetak_qr "
        SQL = SQL & "From Purchase_Details as a inner join stock_owner as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_stock_owner = b.kode_stock_owner "
        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.sisa <> 0 and b.cetak_qr = 'Y' and "
        ' Example: with Kode_Barang selected and the value ab'c, this appends "a.Kode_Barang like
        ' '%ab''c%'".
        SQL = SQL + "a." + CmbParam.Text + " like '%" + TxtValue.Text.Replace("'", "''") + "%'"
        Using Rd As SqlDataReader = Open(SQL, False)
            While Rd.Read
                LV = Lv1.Items.Add(Rd.Item("no_faktur"))
                LV.SubItems.Add(Rd.Item("kode_stock_owner"))
                LV.SubItems.Add(Rd.Item("kode_jenis"))
                LV.SubItems.Add(Rd.Item("kode_merk"))
                LV.SubItems.Add(Rd.Item("kode_kategori"))
                LV.SubItems.Add(Rd.Item("kode_barang"))
                LV.SubItems.Add(Rd.Item("kode_modal"))
                LV.SubItems.Add(Rd.Item("kode_supplier"))
                LV.SubItems.Add(Rd.Item("sisa"))
                LV.SubItems.Add(Rd.Item("jumlah"))
                LV.SubItems.Add(Format(Rd!harga_jual, "N0"))
                LV.SubItems.Add(Rd.Item("urut"))
                ' Every result starts checked, so BtnTambah takes all of them unless the user
                ' unchecks some.
                LV.Checked = True
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub BtnCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For i = 0 To Lv1.Items.Count - 1
            Lv1.Items(i).Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the ChkAll state onto every row of Lv1.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If Lv1.Items.Count = 0 Then Exit Sub
        For i = 0 To Lv1.Items.Count - 1
            If ChkAll.Checked Then
                Lv1.Items(i).Checked = True
            Else
                Lv1.Items(i).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies each checked Lv1 row with a non-zero sisa into Lv2. If Lv2 already has a row with the
    ''' same columns 0–7 and urut (Lv1 column 11 against Lv2 column 12), only that row's print count
    ''' is reset to sisa. "found" collects one digit per comparison: with three Lv2 rows and a match
    ''' at the second it ends as "01" and nothing is added; with no match it is "000" and a new row
    ''' is appended.
    ''' </summary>
    Private Sub BtnTambah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTambah.Click
        Dim found As String = ""
        Dim j As Integer
        For i = 0 To Lv1.Items.Count - 1
            ' The text of column 8 is compared with the number 0, so rows whose sisa reads 0 are
            ' skipped.
            If Lv1.Items(i).Checked And Lv1.Items(i).SubItems(8).Text <> 0 Then
                found = ""
                ' With Lv2 empty there is nothing to compare, so control jumps straight to the add
                ' block.
                If Lv2.Items.Count = 0 Then GoTo tambah
                For j = 0 To Lv2.Items.Count - 1
                    If Lv1.Items(i).Text = Lv2.Items(j).Text And Lv1.Items(i).SubItems(1).Text = Lv2.Items(j).SubItems(1).Text And _
                       Lv1.Items(i).SubItems(2).Text = Lv2.Items(j).SubItems(2).Text And Lv1.Items(i).SubItems(3).Text = Lv2.Items(j).SubItems(3).Text And _
                       Lv1.Items(i).SubItems(4).Text = Lv2.Items(j).SubItems(4).Text And Lv1.Items(i).SubItems(5).Text = Lv2.Items(j).SubItems(5).Text And _
                       Lv1.Items(i).SubItems(6).Text = Lv2.Items(j).SubItems(6).Text And Lv1.Items(i).SubItems(7).Text = Lv2.Items(j).SubItems(7).Text And _
                       Lv1.Items(i).SubItems(11).Text = Lv2.Items(j).SubItems(12).Text Then
                        ' Only the print count changes here; the row's new-row flag and status are
                        ' left as they were.
                        Lv2.Items(j).SubItems(10).Text = Lv1.Items(i).SubItems(8).Text
                        found = found & "1"
                        Exit For
                    End If
                    found = found & "0"
                Next
                If InStr(found, "1", CompareMethod.Text) = 0 Then
tambah:
                    LV = Lv2.Items.Add(Lv1.Items(i).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(1).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(2).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(3).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(4).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(5).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(6).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(7).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(8).Text) 'stock
                    LV.SubItems.Add(Lv1.Items(i).SubItems(9).Text) 'jlh ts
                    ' The print count starts at the full sisa. The context menu can lower it
                    ' later.
                    LV.SubItems.Add(Lv1.Items(i).SubItems(8).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(10).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(11).Text)
                    ' "1" flags the row for insertion by BtnSimpan; nomor stays empty until Kosong
                    ' reloads it from the database, and status starts at 'T'.
                    LV.SubItems.Add("1")
                    LV.SubItems.Add("")
                    LV.SubItems.Add("T")
                End If
                LV.Checked = True
            End If
        Next
        HitungJlh()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then walks Lv2 inside one transaction. For each 'Y' row it increments
    ''' Purchase_Details.Counter by urut, sets Sudah_Cetak on the request by nomor, and draws
    ''' column-10 labels. For each 'X' row it only sets Sudah_Cetak. The transaction is committed
    ''' and the document ended only after the loop.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Dim i, j, k As Integer
        Dim code, cop, found As String
        Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        ' y carries the horizontal offset (passed as X to PaintPicture and CurrentX) and x the
        ' vertical one.
        Dim x, y As Long 'position
        Dim JwbPerBaris As Integer

        Try
            Dim Jwb As String = MessageBox.Show("Anda yakin akan cetak QR Code?", "Perhatian", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If Jwb = vbNo Then Exit Sub

            Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            Printer.Width = 12189
            Printer.Height = 18709
            Printer.Font = New Font("Courier New", 7, FontStyle.Bold)
            ' j counts labels across all rows, so the page layout runs on from one request to the
            ' next.
            j = 0
            code = ""
            found = ""
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction
            For i = 0 To Lv2.Items.Count - 1
                If Lv2.Items(i).SubItems(15).Text = "Y" Then
                    found &= "1"
                    SQL = "Update Purchase_Details Set Counter = ISNULL(Counter,0) + 1 where urut = '" & SqlText(Lv2.Items(i).SubItems(12).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                    SQL = "Update QR_Request Set Sudah_Cetak = 'Y' where nomor = '" & SqlText(Lv2.Items(i).SubItems(14).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                    cop = Lv2.Items(i).SubItems(1).Text
                    ' Val of an empty or non-numeric count gives 0, so no labels are drawn for
                    ' that row, although its database updates still run.
                    For k = 0 To Val(Lv2.Items(i).SubItems(10).Text) - 1
                        ' 39 labels fit on a page, so a new page starts before labels 39, 78 and
                        ' so on. The font is set again after each page break.
                        If j > 0 AndAlso (j Mod 39) = 0 Then
                            Printer.NewPage()
                            Printer.Font = New Font("Courier New", 7, FontStyle.Bold)
                        End If
                        ' Lays out 3 columns by 13 rows. For j = 5: 5 Mod 3 = 2 gives horizontal
                        ' offset 10 + 7800 = 7810, and 5 \ 3 = 1 gives vertical offset 100 + 1350
                        ' = 1450. For j = 40 the position is 1, which lands in column 1, row 0 of
                        ' page two.
                        JwbPerBaris = j Mod 39 : y = 10 + (JwbPerBaris Mod 3) * 3900 : x = 100 + (JwbPerBaris \ 3) * 1350

                        ' The QR encodes urut from column 12. The four text lines start 1400 units
                        ' to the right of the image's left edge, beside the 1500-unit square.
                        Printer.PaintPicture(Generate_QR(Lv2.Items(i).SubItems(12).Text), y, x, 1500, 1500)
                        Printer.CurrentX = y + 1400
                        Printer.CurrentY = x + 250
                        Printer.Print(cop & "|" & Lv2.Items(i).SubItems(2).Text)
                        Printer.CurrentX = y + 1400
                        Printer.CurrentY = x + 450
                        Printer.Print(Lv2.Items(i).SubItems(3).Text & "|" & Lv2.Items(i).SubItems(4).Text)
                        Printer.CurrentX = y + 1400
                        Printer.CurrentY = x + 650
                        Printer.Print(Lv2.Items(i).SubItems(5).Text)
                        Printer.CurrentX = y + 1400
                        Printer.CurrentY = x + 1050
                        Printer.Print(Lv2.Items(i).SubItems(12).Text.ToUpper)
                        j += 1
                    Next
                ElseIf Lv2.Items(i).SubItems(15).Text = "X" Then
                    found &= "1"
                    SQL = "Update QR_Request Set Sudah_Cetak = 'Y' where nomor = '" & SqlText(Lv2.Items(i).SubItems(14).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Else
                    found &= "0"
                End If
            Next
            ' The commit comes before EndDoc, so the requests are marked printed before the page
            ' is sent.
            Cmd.Transaction.Commit()
            CloseTrans()
            Printer.EndDoc()
            ' Shows the warning only when no row had status 'Y' or 'X'.
            If InStr(found, "1", CompareMethod.Text) = 0 Then
                MessageBox.Show("Tidak ada data yang dicetak!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' Reloading drops the requests just marked printed, because Kosong loads only
            ' sudah_cetak 'T' rows.
            Kosong()
            TxtValue.Focus()
        Catch ex As Exception
            CloseTrans()
            ' The log line includes the last SQL text built, which points to the statement that
            ' was running when the error occurred.
            WriteLog("[!!!] " + sender.ToString + " " + ex.Message + " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside SQL string literals, and turns Nothing into an empty
    ''' string. Example: ab'c becomes ab''c.
    ''' </summary>
    Private Function SqlText(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Uses the ZXing BarcodeWriter to render the text as a 90×90 QR bitmap and returns it as a new
    ''' Bitmap.
    ''' </summary>
    Function Generate_QR2(ByVal isi As String)
        Dim option1 As New QrCode.QrCodeEncodingOptions
        option1.DisableECI = True
        option1.CharacterSet = "UTF-8"
        Dim bc As New BarcodeWriter
        bc.Options.Width = 90
        bc.Options.Height = 90
        bc.Format = BarcodeFormat.QR_CODE
        Dim myResize = New Bitmap(bc.Write(isi))
        Return myResize
    End Function

    ''' <summary>
    ''' Deletes the focused request only if QR_Request holds a matching row with the same urut,
    ''' otorisasi 'T' and the current user as requester. Only the first match's nomor is used. Rows
    ''' not yet saved, or already approved or rejected, find no match and stay in the list.
    ''' </summary>
    Private Sub Lv2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv2.DoubleClick
        If Lv2.Items.Count = 0 Then Exit Sub
        Dim Kod As String
        Dim Jwb As String = MessageBox.Show("Hapus data " + Lv2.FocusedItem.SubItems(5).Text + "?", "Perhatian", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = vbNo Then Exit Sub
        OpenConn()
        Kod = ""
        SQL = "Select nomor from QR_Request "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & SqlText(Lv2.FocusedItem.SubItems(12).Text) & "' and "
        SQL = SQL & "otorisasi = 'T' and diminta_oleh = '" & UserID & "'"
        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                Kod = Rd!nomor
            End If
        End Using
        ' The row leaves the list only after its database row is deleted, so the list never loses
        ' a request that still exists.
        If Kod <> "" Then
            Execute("Delete From QR_Request where nomor = '" & SqlText(Kod) & "'", False)
            Lv2.FocusedItem.Remove()
        End If
        CloseConn()
        HitungJlh()
    End Sub

    Private Sub BtnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearAll.Click
        Kosong()
        TxtValue.Focus()
    End Sub

    ''' <summary>
    ''' Changes the focused row's print count, but only after Grant_Oto approves. The value must be
    ''' numeric, greater than 0 and at most the current column-10 count. Example: with a count of 5,
    ''' entering 7 is rejected and 3 is accepted; after that, 4 is rejected.
    ''' </summary>
    Private Sub UbahJumlahCetakQRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahJumlahCetakQRToolStripMenuItem.Click
        If Lv2.Items.Count = 0 Then Exit Sub
        If Lv2.FocusedItem Is Nothing Then Exit Sub
        If Not Grant_Oto("CETAK QR CODE DENGAN JUMLAH TERTENTU", True) Then Exit Sub
        Dim x As String = InputBox("Masukkan jumlah QR yang akan dicetak.", "Ubah Jumlah Cetak")
        If x = "" Then Exit Sub
        If Not IsNumeric(x) Then
            MessageBox.Show("Jumlah harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' x is text, so VB converts it to a number for this comparison and the one below.
        If x > Val(Lv2.FocusedItem.SubItems(10).Text) Then
            MessageBox.Show("Jumlah cetak tidak boleh lebih dari stock!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If x <= 0 Then
            MessageBox.Show("Jumlah cetak tidak boleh <= 0 !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The new count lives only in the list. BtnPrint reads it from column 10, but BtnSimpan
        ' writes it only for rows flagged as new.
        Lv2.FocusedItem.SubItems(10).Text = x
        HitungJlh()
    End Sub
    ''' <summary>
    ''' Sums stock (column 8), jumlah (column 9) and print count (column 10) over all Lv2 rows after
    ''' ChangeDotToNothing, then shows each total with thousands grouping. TxtGJlh receives the
    ''' jumlah total.
    ''' </summary>
    Private Sub HitungJlh()
        Dim i, Stock, jts, req As Integer
        Stock = 0 : jts = 0 : req = 0
        For i = 0 To Lv2.Items.Count - 1
            Stock += ChangeDotToNothing(Lv2.Items(i).SubItems(8).Text)
            jts += ChangeDotToNothing(Lv2.Items(i).SubItems(9).Text)
            req += ChangeDotToNothing(Lv2.Items(i).SubItems(10).Text)
        Next
        TxtGStock.Text = Format(Stock, "N0")
        TxtGJlh.Text = Format(jts, "N0")
        TxtGReq.Text = Format(req, "N0")
    End Sub

    Private Sub CmbOto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbOto.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Inserts each new-flagged Lv2 row into QR_Request, dated from TglRequest. Each row is marked
    ''' pending (otorisasi 'T', sudah_cetak 'T') and records the current user and the chosen
    ''' authoriser. Every insert runs on its own, outside a transaction. Kosong then reloads, so the
    ''' saved rows return with their nomor and flag "0".
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If Lv2.Items.Count = 0 Then
            MessageBox.Show("Tidak ada data yang dapat disimpan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Lv2.Focus()
            Exit Sub
        End If
        If CmbOto.SelectedIndex = -1 Then
            MessageBox.Show("User id otoriassi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbOto.Focus()
            Exit Sub
        End If
        Dim Jwb As String = MessageBox.Show("Yakin akan simpan request cetak QR Code ini?", "Perhatian", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = vbNo Then Exit Sub
        OpenConn()
        For i = 0 To Lv2.Items.Count - 1
            If Lv2.Items(i).SubItems(13).Text = "1" Then
                SQL = "Insert into QR_Request (kode_perusahaan,tanggal,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,"
                SQL = SQL & "kode_supplier,urut,stock,jumlah,jlh_cetak_qr,harga_jual,otorisasi,diminta_oleh,otorisasi_oleh,sudah_cetak)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & Format(TglRequest.Value, "yyyy-MM-dd") & "','" & SqlText(Lv2.Items(i).Text) & "','"
                SQL = SQL & SqlText(Lv2.Items(i).SubItems(1).Text) & "','" & SqlText(Lv2.Items(i).SubItems(2).Text) & "','" & SqlText(Lv2.Items(i).SubItems(3).Text) & "','"
                SQL = SQL & SqlText(Lv2.Items(i).SubItems(4).Text) & "','" & SqlText(Lv2.Items(i).SubItems(5).Text) & "','" & SqlText(Lv2.Items(i).SubItems(6).Text) & "','"
                ' The value order matches the column list: column 12 (urut) goes before column 8
                ' (stock).
                SQL = SQL & SqlText(Lv2.Items(i).SubItems(7).Text) & "','" & SqlText(Lv2.Items(i).SubItems(12).Text) & "','" & SqlText(Lv2.Items(i).SubItems(8).Text) & "','"
                ' The price in column 11 was formatted with N0, so it passes through
                ' ChangeDotToNothing before insertion.
                SQL = SQL & SqlText(Lv2.Items(i).SubItems(9).Text) & "','" & SqlText(Lv2.Items(i).SubItems(10).Text) & "','" & SqlText(ChangeDotToNothing(Lv2.Items(i).SubItems(11).Text)) & "','"
                SQL = SQL & "T','" & UserID & "','" & SqlText(CmbOto.Text) & "','T')"
                Execute(SQL, False)
            End If
        Next
        CloseConn()
        Kosong()
        Lv2.Focus()
    End Sub

    Private Sub TglRequest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglRequest.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbParam.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works like the double-click delete but matches sudah_cetak 'T' instead of otorisasi 'T'. It
    ''' can therefore also cancel approved or rejected requests that have not been printed yet.
    ''' </summary>
    Private Sub BatalkanRequestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalkanRequestToolStripMenuItem.Click
        If Lv2.Items.Count = 0 Then Exit Sub
        If Lv2.FocusedItem Is Nothing Then Exit Sub
        Dim Kod As String
        Dim Jwb As String = MessageBox.Show("Hapus data " + Lv2.FocusedItem.SubItems(5).Text + "?", "Perhatian", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = vbNo Then Exit Sub
        OpenConn()
        Kod = ""
        SQL = "Select nomor from QR_Request "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & SqlText(Lv2.FocusedItem.SubItems(12).Text) & "' and "
        SQL = SQL & "sudah_cetak = 'T' and diminta_oleh = '" & UserID & "'"
        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                Kod = Rd!nomor
            End If
        End Using
        If Kod <> "" Then
            Execute("Delete From QR_Request where nomor = '" & SqlText(Kod) & "'", False)
            Lv2.FocusedItem.Remove()
        End If
        CloseConn()
        HitungJlh()
    End Sub
End Class
