' Finds purchase-detail rows that still have stock and whose stock owner has cetak_qr = 'Y', lets
' the user pick some of them into a print list, and prints labels for them. Search results fill
' Lv1 with every row checked. BtnTambah copies the checked rows into Lv2 and merges duplicates,
' and HitungJlh keeps the sum of Lv2 column 8 in TxtGJlh. Each print button walks Lv2, raises each
' row's Counter inside one transaction, and draws as many labels per row as column 8 says, each
' with the image Generate_QR returns for the Urut value plus text lines. Kosong must run first: it
' sets column widths, loads both combo boxes and clears both lists, and both print paths call it
' again afterwards to reset the form.
Imports ZXing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Drawing

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.IO.Ports

Public Class Cetak_QR_Code
    ''' <summary>
    ''' The item most recently added to Lv1 or Lv2. The search and add routines reuse it to append
    ''' subitems and to set the checked state.
    ''' </summary>
    Dim LV As ListViewItem

    Private Sub Cetak_QR_Code_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtValue.Focus()
    End Sub
    ''' <summary>
    ''' Resets the form. Both lists get the same eleven column widths, matching the eleven values
    ''' each row gets: column 8 holds Sisa (the quantity to print), column 9 holds Urut, and column
    ''' 10 holds the formatted Harga_Jual. Both lists are then cleared. The stock-owner list is
    ''' reloaded from the database with "GABUNGAN" at index 0. The search-column list is rebuilt,
    ''' and the total is recomputed, which gives 0 because Lv2 is now empty.
    ''' </summary>
    Private Sub Kosong()
        Lv1.Columns(0).Width = 100
        Lv1.Columns(1).Width = 70
        Lv1.Columns(2).Width = 70
        Lv1.Columns(3).Width = 110
        Lv1.Columns(4).Width = 80
        Lv1.Columns(5).Width = 120
        Lv1.Columns(6).Width = 80
        Lv1.Columns(7).Width = 80
        Lv1.Columns(8).Width = 45
        Lv1.Columns(9).Width = 60
        Lv1.Columns(10).Width = 70

        Lv2.Columns(0).Width = 100
        Lv2.Columns(1).Width = 70
        Lv2.Columns(2).Width = 70
        Lv2.Columns(3).Width = 110
        Lv2.Columns(4).Width = 80
        Lv2.Columns(5).Width = 120
        Lv2.Columns(6).Width = 80
        Lv2.Columns(7).Width = 80
        Lv2.Columns(8).Width = 45
        Lv2.Columns(9).Width = 60
        Lv2.Columns(10).Width = 70

        Lv1.Items.Clear()
        Lv2.Items.Clear()

        OpenConn()

        CmbSO.Items.Clear()
        CmbSO.Items.Add("GABUNGAN")
        ' Only the codes for the current KodePerusahaan are loaded, sorted, so index 0 stays the
        ' "GABUNGAN" entry added above.
        SQL = "Select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "order by kode_stock_owner"
        Using Dr = Open(SQL, False)
            While Dr.Read
                CmbSO.Items.Add(Dr.Item("kode_stock_owner"))
            End While
        End Using
        CmbSO.SelectedIndex = 0
        CloseConn()


        CmbParam.Items.Clear()
        CmbParam.Items.Add("No_Faktur")
        CmbParam.Items.Add("Kode_Stock_Owner")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")
        CmbParam.Items.Add("Kode_Kategori")
        CmbParam.Items.Add("Kode_Barang")
        CmbParam.Items.Add("Kode_Modal")
        CmbParam.Items.Add("Kode_Supplier")
        CmbParam.Items.Add("Urut")
        ' Index 5 selects Kode_Barang as the default search column.
        CmbParam.SelectedIndex = 5
        CmbParam.Focus()
        TxtValue.Text = ""

        HitungJlh()
    End Sub


    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()
    End Sub
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the search directly. Passing Nothing for both arguments is
        ' harmless because BtnCari_Click does not read them.
        If e.KeyChar = Chr(13) Then BtnCari_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Rebuilds Lv1 from Purchase_Details joined to stock_owner. A row is returned only when it
    ''' belongs to the current company, its sisa is not 0, and its owner has cetak_qr = 'Y'. The
    ''' text from CmbParam is used as a column name, matched with LIKE '%value%'. Single quotes in
    ''' the typed value are doubled before it is placed in the query. An empty value is rejected
    ''' first, because it would match every row.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If TxtValue.Text.Trim.Length = 0 Then
            MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtValue.Focus()
            Exit Sub
        End If

        OpenConn()

        Lv1.Items.Clear()
        SQL = "Select a.No_Faktur,a.Kode_Stock_Owner,a.Kode_Jenis,a.Kode_Merk,a.Kode_Kategori,a.Kode_Barang,a.Kode_Modal,a.Kode_Supplier,a.Urut,a.Harga_Jual,a.Sisa,b.cetak_qr "
        SQL = SQL & "From Purchase_Details as a inner join stock_owner as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_stock_owner = b.kode_stock_owner "
        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.sisa <> 0 and b.cetak_qr = 'Y' and "
        ' Index 0 is "GABUNGAN", which adds no owner filter. Any other entry limits the results to
        ' that owner code.
        If CmbSO.SelectedIndex > 0 Then
            SQL = SQL & "a.kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "' and "
        End If
        SQL = SQL & "a." & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
        SQL = SQL & "Order by a.Kode_Stock_Owner,a.Kode_Jenis,a.Kode_Merk,a.Kode_Kategori,a.Kode_Barang,a.Kode_Modal"

        Using Dr = Open(SQL, False)
            While Dr.Read
                LV = Lv1.Items.Add(Dr.Item("no_faktur"))
                LV.SubItems.Add(Dr.Item("kode_stock_owner"))
                LV.SubItems.Add(Dr.Item("kode_jenis"))
                LV.SubItems.Add(Dr.Item("kode_merk"))
                LV.SubItems.Add(Dr.Item("kode_kategori"))
                LV.SubItems.Add(Dr.Item("kode_barang"))
                LV.SubItems.Add(Dr.Item("kode_modal"))
                LV.SubItems.Add(Dr.Item("kode_supplier"))
                ' Sisa is added before Urut, so in the list Sisa sits at column 8 and Urut at
                ' column 9, the reverse of their order in the SELECT. Every later routine relies
                ' on these two column positions.
                LV.SubItems.Add(Dr.Item("sisa"))
                LV.SubItems.Add(Dr.Item("urut"))
                LV.SubItems.Add(Format(Dr.Item("harga_jual"), "N0"))

                ' New results start out checked, so BtnTambah takes them all unless the user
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
    ''' Sets every Lv1 row's check to match ChkAll, whether the box was just checked or unchecked.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If Lv1.Items.Count = 0 Then Exit Sub
        For i = 0 To Lv1.Items.Count - 1
            If ChkAll.Checked = True Then
                Lv1.Items(i).Checked = True
            Else
                Lv1.Items(i).Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies each checked Lv1 row whose column 8 is not 0 into Lv2. For users whose UserLevel is
    ''' not "1", any row whose Urut already has a Counter above 0 stops the whole loop with a
    ''' warning. Rows handled before that point stay in Lv2.
    ''' </summary>
    Private Sub BtnTambah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTambah.Click
        Dim Check As String = ""

        For i = 0 To Lv1.Items.Count - 1
            If Lv1.Items(i).Checked = True And Lv1.Items(i).SubItems(8).Text <> 0 Then
                If UserLevel <> "1" Then
                    OpenConn()
                    ' Counter is raised by the print routines, so a value above 0 means this Urut
                    ' has gone through a print before. ISNULL makes a row that was never printed
                    ' read as 0.
                    SQL = "select ISNULL(counter,0) AS Counter from purchase_details where urut = '" & Lv1.Items(i).SubItems(9).Text.Replace("'", "''") & "'"
                    Using Dr = Open(SQL, False)
                        If Dr.Read Then
                            If Dr.Item("counter") > 0 Then
                                MessageBox.Show("Barang " & Lv1.Items(i).SubItems(5).Text & " sudah pernah cetak QR Code!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Lv1.Focus()
                                HitungJlh()
                                Exit Sub
                            End If
                        End If
                    End Using
                    CloseConn()
                End If

                ' Check collects one character per Lv2 row compared: "0" for a miss and "1" for a
                ' match. A "1" anywhere means the row is already listed. For example, with three
                ' Lv2 rows and a match on the second, Check ends as "01" and no new row is added.
                Check = ""
                If Lv2.Items.Count <> 0 Then
                    For j = 0 To Lv2.Items.Count - 1
                        ' Rows are the same when every column except the quantity (8) and the
                        ' price (10) is equal. On a match only the quantity is overwritten with
                        ' the current Lv1 value, so adding a row again never doubles it.
                        If Lv1.Items(i).Text = Lv2.Items(j).Text And _
                            Lv1.Items(i).SubItems(1).Text = Lv2.Items(j).SubItems(1).Text And _
                            Lv1.Items(i).SubItems(2).Text = Lv2.Items(j).SubItems(2).Text And _
                            Lv1.Items(i).SubItems(3).Text = Lv2.Items(j).SubItems(3).Text And _
                            Lv1.Items(i).SubItems(4).Text = Lv2.Items(j).SubItems(4).Text And _
                            Lv1.Items(i).SubItems(5).Text = Lv2.Items(j).SubItems(5).Text And _
                            Lv1.Items(i).SubItems(6).Text = Lv2.Items(j).SubItems(6).Text And _
                            Lv1.Items(i).SubItems(7).Text = Lv2.Items(j).SubItems(7).Text And _
                            Lv1.Items(i).SubItems(9).Text = Lv2.Items(j).SubItems(9).Text Then

                            Lv2.Items(j).SubItems(8).Text = Lv1.Items(i).SubItems(8).Text
                            Check = Check & "1"
                            Exit For
                        End If
                        Check = Check & "0"
                    Next j
                    If InStr(Check, "1", CompareMethod.Text) = 0 Then
                        LV = Lv2.Items.Add(Lv1.Items(i).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(1).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(2).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(3).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(4).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(5).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(6).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(7).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(8).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(9).Text)
                        LV.SubItems.Add(Lv1.Items(i).SubItems(10).Text)
                    End If

                Else
                    LV = Lv2.Items.Add(Lv1.Items(i).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(1).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(2).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(3).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(4).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(5).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(6).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(7).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(8).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(9).Text)
                    LV.SubItems.Add(Lv1.Items(i).SubItems(10).Text)
                End If
                LV.Checked = True
            End If
        Next
        HitungJlh()
    End Sub
    ''' <summary>
    ''' Prints every Lv2 row on a page of 12189 by 18709 printer units, 39 labels per page in 3
    ''' columns of 13 rows. Every Counter update and every label draw happens before the commit, so
    ''' the commit is reached only if all of them succeed. On an exception the Catch block closes
    ''' the transaction, logs the message with the last SQL, and shows the error.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Try
            Dim Msg As String = MessageBox.Show("Anda yakin akan cetak QR Code?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Msg = DialogResult.No Then Exit Sub

            Dim Pr As New Printer
            Pr.Width = 12189
            Pr.Height = 18709

            Pr.Font = New Drawing.Font("Courier New", 7, FontStyle.Bold)
            Dim x As Integer = 0
            Dim NotaLama As String = ""

            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction()

            For i = 0 To Lv2.Items.Count - 1
                ' Counter rises by one per Lv2 row, whatever its quantity. BtnTambah later reads
                ' this value to block reprints for users whose level is not "1".
                SQL = "Update Purchase_Details Set Counter = ISNULL(Counter,0) + 1 where urut = '" & Lv2.Items(i).SubItems(9).Text.Replace("'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                NotaLama = Lv2.Items(i).SubItems(1).Text
                ' Draws one label for each unit in column 8. Val turns text it cannot read into 0,
                ' which draws no labels for that row.
                For J As Integer = 0 To Val(Lv2.Items(i).SubItems(8).Text) - 1
                    ' x counts labels across all rows. A new page starts each time x reaches a
                    ' multiple of 39, but not before the first label. The font is set again after
                    ' each page break.
                    If x > 0 Then
                        If x Mod 39 = 0 Then
                            Pr.NewPage()
                            Pr.Font = New Drawing.Font("Courier New", 7, FontStyle.Bold)
                        End If
                    End If
                    ' Finds the cell from the label's place on its page. For example, x = 40 gives
                    ' Ke = 1: column 1, row 0, so PosX = 3910 and PosY = 100. Ke = 38 gives column
                    ' 2, row 12: PosX = 7810 and PosY = 16300.
                    Dim Ke As Integer = x Mod 39
                    Dim PosX As Long = 10 + (Ke Mod 3) * 3900
                    Dim PosY As Long = 100 + (Ke \ 3) * 1350

                    Pr.PaintPicture(Generate_QR(Lv2.Items(i).SubItems(9).Text), PosX, PosY, 1500, 1500)
                    ' The text is placed 1400 units to the right of the image's left edge, so it
                    ' starts beside the 1500-unit image. Lines are spaced 200 units apart, with a
                    ' larger gap before the final Urut line.
                    Pr.CurrentX = PosX + 1400
                    Pr.CurrentY = PosY + 250
                    Pr.Print(NotaLama + "|" + Lv2.Items(i).SubItems(2).Text)
                    Pr.CurrentX = PosX + 1400
                    Pr.CurrentY = PosY + 450
                    Pr.Print(Lv2.Items(i).SubItems(3).Text + "|" + Lv2.Items(i).SubItems(4).Text)
                    Pr.CurrentX = PosX + 1400
                    Pr.CurrentY = PosY + 650
                    Pr.Print(Lv2.Items(i).SubItems(5).Text)
                    Pr.CurrentX = PosX + 1400
                    Pr.CurrentY = PosY + 1050
                    Pr.Print(Lv2.Items(i).SubItems(9).Text.ToUpper)
                    x = x + 1
                Next
            Next

            Cmd.Transaction.Commit()
            CloseTrans()

            Pr.EndDoc()
            Kosong()
            TxtValue.Focus()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a 90 by 90 QR bitmap of isi with ZXing's BarcodeWriter and returns a new Bitmap
    ''' copied from the writer's output.
    ''' </summary>
    Public Function Generate_QR2(ByVal isi As String)

        Dim EncoingOption As New QrCode.QrCodeEncodingOptions
        EncoingOption.DisableECI = True
        EncoingOption.CharacterSet = "UTF-8"

        Dim QrWriter = New BarcodeWriter
        QrWriter.Options.Width = 90
        QrWriter.Options.Height = 90
        QrWriter.Format = BarcodeFormat.QR_CODE
        Dim qr As New Bitmap(QrWriter.Write(isi))
        Return qr
    End Function
    Private Sub Lv2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv2.DoubleClick
        ' Double-clicking removes the focused print-list row, and the total is recomputed without
        ' it.
        Lv2.FocusedItem.Remove()
        HitungJlh()
    End Sub
    Private Sub BtnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearAll.Click
        Dim Msg As String = MessageBox.Show("Anda yakin akan clear all?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = DialogResult.No Then Exit Sub
        Lv2.Items.Clear()
        HitungJlh()
    End Sub
    ''' <summary>
    ''' Lets a user who passes Grant_Oto set the print quantity of the focused Lv2 row. Cancelling
    ''' the input box returns "" and does nothing. The value must be numeric, no greater than the
    ''' row's current column 8, and above 0. For example, with 5 in column 8, typing 7 is rejected
    ''' and typing 3 makes the next print draw 3 labels for that row.
    ''' </summary>
    Private Sub UbahJumlahCetakQRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahJumlahCetakQRToolStripMenuItem.Click
        If Lv2.Items.Count = 0 Then Exit Sub
        If Lv2.FocusedItem Is Nothing Then Exit Sub
        If Grant_Oto("CETAK QR CODE DENGAN JUMLAH TERTENTU", True) = False Then Exit Sub

        Dim Jumlah = InputBox("Masukkan jumlah QR yang akan dicetak.", "Ubah Jumlah Cetak")
        If Jumlah = "" Then Exit Sub
        If Not IsNumeric(Jumlah) Then
            MessageBox.Show("Jumlah harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Jumlah > Val(Lv2.FocusedItem.SubItems(8).Text) Then  'jumlah cetak
            MessageBox.Show("Jumlah cetak tidak boleh lebih dari stock!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Jumlah <= 0 Then 'jumlah cetak
            MessageBox.Show("Jumlah cetak tidak boleh <= 0 !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Lv2.FocusedItem.SubItems(8).Text = Jumlah
        HitungJlh()
    End Sub
    ''' <summary>
    ''' Adds up column 8 of every Lv2 row, each passed through ChangeDotToNothing, and shows the
    ''' total with thousands separators.
    ''' </summary>
    Private Sub HitungJlh()
        Dim Jlh As Integer = 0
        For i = 0 To Lv2.Items.Count - 1
            Jlh = Jlh + ChangeDotToNothing(Lv2.Items(i).SubItems(8).Text)
        Next
        TxtGJlh.Text = Format(Jlh, "N0")
    End Sub

    ''' <summary>
    ''' Prints the same rows in a smaller layout on paper size 5, with a 500-unit image and five
    ''' text lines per label. Labels fill rows of 10 left to right. Each row after the first is 650
    ''' units lower. The Counter updates and the transaction work as in BtnPrint_Click.
    ''' </summary>
    Private Sub BtnPrintKecil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrintKecil.Click
        Try
            Dim Msg As String = MessageBox.Show("Anda yakin akan cetak QR Code?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Msg = DialogResult.No Then Exit Sub

            Dim Pr As New Printer
            Pr.PaperSize = 5

            Dim PosX As Long = 10
            Dim PosY As Long = 100
            Dim x As Integer = 0
            Dim NotaLama As String = ""

            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction()

            For i = 0 To Lv2.Items.Count - 1
                SQL = "Update Purchase_Details Set Counter = ISNULL(Counter,0) + 1 where urut = '" & Lv2.Items(i).SubItems(9).Text.Replace("'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                NotaLama = Lv2.Items(i).SubItems(1).Text
                For J As Integer = 0 To Val(Lv2.Items(i).SubItems(8).Text) - 1
                    Pr.PaintPicture(Generate_QR(Lv2.Items(i).SubItems(9).Text), PosX, PosY, 500, 500)

                    Pr.Font = New Drawing.Font("Courier New", 5, FontStyle.Bold)
                    Pr.CurrentX = PosX + 520
                    Pr.CurrentY = PosY + 20
                    Pr.Print(NotaLama + "|" + Lv2.Items(i).SubItems(2).Text)
                    Pr.CurrentX = PosX + 520
                    Pr.CurrentY = PosY + 120
                    Pr.Print(Lv2.Items(i).SubItems(3).Text + "|" + Lv2.Items(i).SubItems(4).Text)
                    Pr.CurrentX = PosX + 520
                    Pr.CurrentY = PosY + 220
                    Pr.Print(Lv2.Items(i).SubItems(5).Text)
                    Pr.CurrentX = PosX + 520
                    Pr.CurrentY = PosY + 320
                    ' Prints an empty line at the fourth text position, leaving a blank slot above
                    ' the Urut line.
                    Pr.Print("")
                    Pr.CurrentX = PosX + 520
                    Pr.CurrentY = PosY + 420
                    Pr.Print(Lv2.Items(i).SubItems(9).Text.ToUpper)

                    ' Moves the position for the next label. The first label (x = 0) always steps
                    ' right by 1150. After that, the label at x = 9, 19 and so on wraps back to
                    ' PosX 10 and moves down 650. For example, x = 9 sets PosY to 750. Every 300th
                    ' label (x = 299, 599 and so on) also ends the current document and resets the
                    ' position to 10, 100, so later labels go into a new document.
                    If x <> 0 Then
                        If (x + 1) Mod 10 = 0 Then
                            PosX = 10
                            PosY = PosY + 650
                        Else
                            PosX = PosX + 1150
                        End If

                        If (x + 1) Mod 300 = 0 Then
                            Pr.EndDoc()
                            PosX = 10
                            PosY = 100
                        End If
                    Else
                        PosX = PosX + 1150
                    End If

                    x = x + 1
                Next
            Next
            ' The commit comes before EndDoc, so the Counter changes are saved before the last
            ' document is sent to the printer.
            Cmd.Transaction.Commit()
            CloseTrans()

            Pr.EndDoc()
            Kosong()
            TxtValue.Focus()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
