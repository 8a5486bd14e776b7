' Lets a user search purchase-detail rows whose invoice number carries 'TS', queue chosen rows and
' print one QR label per unit. BtnCari fills Lv1 from the database, BtnTambah copies checked Lv1
' rows into Lv2 and merges repeats, and the context-menu item can lower a queued quantity. Both
' print buttons walk Lv2, raise each row's Counter inside one transaction and print column 8
' copies of a label whose QR encodes column 9 (urut). HitungJlh must run after any change to Lv2
' so that TxtGJlh shows the queued label total. Kosong resets the form after a successful print.
Imports System.Data.SqlClient

Public Class Cetak_QR_Code_TS
    ''' <summary>
    ''' Scratch reference to the ListViewItem last added, shared by BtnCari_Click and
    ''' BtnTambah_Click.
    ''' </summary>
    Dim LV As ListViewItem

    Private Sub Cetak_QR_Code_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kosong runs before the focus call because Kosong itself moves focus to CmbParam.
        Kosong()
        TxtValue.Focus()
    End Sub

    ''' <summary>
    ''' Gives both lists the same 11-column layout, reloads the one search field and empties the
    ''' value box. It ends with HitungJlh, so TxtGJlh drops back to 0 once Lv2 is empty.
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
        CmbParam.Items.Clear()
        ' No_Faktur is the only choice, and its text is pasted into the search query as a column
        ' name, so any new entry must be a real Purchase_Details column.
        CmbParam.Items.Add("No_Faktur")
        CmbParam.SelectedIndex = 0
        CmbParam.Focus()
        TxtValue.Text = ""

        HitungJlh()
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the search directly, with sender and e passed as
            ' Nothing.
            Call BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' Blank or whitespace-only input is refused before a connection is opened.
        If TxtValue.Text.Trim.Length = 0 Then
            MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtValue.Focus() : Exit Sub
        End If

        OpenConn()
        Lv1.Items.Clear()

        ' Returns Purchase_Details rows for the current company whose stock owner is not TRANSIT
        ' and has cetak_qr = 'Y', and whose invoice number has 'TS' at characters 7 and 8 (for
        ' 'AB1234TS0001' those are 'TS'). The value may match anywhere inside the chosen column,
        ' and single quotes in it are doubled.
        SQL = "Select a.No_Faktur,a.Kode_Stock_Owner,a.Kode_Jenis,a.Kode_Merk,a.Kode_Kategori,a.Kode_Barang,a.Kode_Modal,a.Kode_Supplier,a.Urut,a.Harga_Jual,a.Sisa,a.jlh_ts "
        SQL &= "From Purchase_Details as a inner join stock_owner as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_stock_owner = b.kode_stock_owner "
        SQL &= "Where a.kode_perusahaan = '" & KodePerusahaan & "' and b.jenis <> 'TRANSIT' and substring(a.no_faktur,7,2) = 'TS' and b.cetak_qr = 'Y' and "
        SQL &= "a." & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
        Dim rs As SqlDataReader = Open(SQL, False)
        Using rs
            Do While rs.Read
                ' The column order differs from the SELECT: jlh_ts goes to column 8, urut to 9 and
                ' harga_jual (formatted N0) to 10. BtnTambah, both print routines and HitungJlh
                ' read these indexes.
                LV = Lv1.Items.Add(rs!no_faktur)
                LV.SubItems.Add(rs!kode_stock_owner)
                LV.SubItems.Add(rs!kode_jenis)
                LV.SubItems.Add(rs!kode_merk)
                LV.SubItems.Add(rs!kode_kategori)
                LV.SubItems.Add(rs!kode_barang)
                LV.SubItems.Add(rs!kode_modal)
                LV.SubItems.Add(rs!kode_supplier)
                LV.SubItems.Add(rs!jlh_ts)
                LV.SubItems.Add(rs!urut)
                LV.SubItems.Add(Format(rs!harga_jual, "N0"))
                ' Every row found starts checked, so BtnTambah takes all of them unless some are
                ' unticked.
                LV.Checked = True
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Ticks every Lv1 row.
    ''' </summary>
    Private Sub BtnCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'check all
        For i As Integer = 0 To Lv1.Items.Count - 1
            Lv1.Items(i).Checked = True
        Next
    End Sub

    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If Lv1.Items.Count = 0 Then Exit Sub

        ' Copies the ChkAll state onto every Lv1 row.
        For i As Integer = 0 To Lv1.Items.Count - 1
            If ChkAll.Checked Then
                Lv1.Items(i).Checked = True
            Else
                Lv1.Items(i).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies each checked Lv1 row with a nonzero column 8 into Lv2. If Lv2 already holds a row
    ''' with the same columns 0-7 and urut, no copy is added; that row's queued quantity is replaced
    ''' instead.
    ''' </summary>
    Private Sub BtnTambah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTambah.Click
        Dim IsInList As String = ""

        For i As Integer = 0 To Lv1.Items.Count - 1
            ' The column 8 text is compared with 0 as a number, so rows with jlh_ts 0 are never
            ' queued.
            If Lv1.Items.Item(i).Checked = True And Lv1.Items.Item(i).SubItems(8).Text <> 0 Then

                'cek apakah barang ini sudah dicetak QR !???

                If UserLevel <> "1" Then
                    OpenConn()
                    SQL = "select ISNULL(counter,0) AS Counter from purchase_details where urut = '" & Lv1.Items.Item(i).SubItems(9).Text.Replace("'", "''") & "'"
                    Dim Rs As SqlDataReader = Open(SQL, False)
                    Using Rs
                        If Rs.Read Then
                            If Rs!counter > 0 Then
                                MessageBox.Show("Barang " & Lv1.Items.Item(i).SubItems(5).Text & " sudah pernah cetak QR Code!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Lv1.Focus() : HitungJlh() : Exit Sub
                            End If
                        End If
                    End Using
                    CloseConn()
                End If

                ' IsInList gets one character per Lv2 row compared: "0" for a mismatch and a final
                ' "1" on a match. A match on the third row gives "001", and InStr finding a "1"
                ' means the row was merged, not added.
                IsInList = ""
                If Lv2.Items.Count <> 0 Then    'Jika listview2 tidak kosong . .
                    For ii As Integer = 0 To Lv2.Items.Count - 1
                        If Lv1.Items.Item(i).Text = Lv2.Items.Item(ii).Text And _
                           Lv1.Items.Item(i).SubItems(1).Text = Lv2.Items.Item(ii).SubItems(1).Text And _
                           Lv1.Items.Item(i).SubItems(2).Text = Lv2.Items.Item(ii).SubItems(2).Text And _
                           Lv1.Items.Item(i).SubItems(3).Text = Lv2.Items.Item(ii).SubItems(3).Text And _
                           Lv1.Items.Item(i).SubItems(4).Text = Lv2.Items.Item(ii).SubItems(4).Text And _
                           Lv1.Items.Item(i).SubItems(5).Text = Lv2.Items.Item(ii).SubItems(5).Text And _
                           Lv1.Items.Item(i).SubItems(6).Text = Lv2.Items.Item(ii).SubItems(6).Text And _
                           Lv1.Items.Item(i).SubItems(7).Text = Lv2.Items.Item(ii).SubItems(7).Text And _
                           Lv1.Items.Item(i).SubItems(9).Text = Lv2.Items.Item(ii).SubItems(9).Text Then
                            ' This overwrites rather than adds: the Lv2 count goes back to the Lv1
                            ' count, which also restores a count lowered through the context menu.
                            Lv2.Items.Item(ii).SubItems(8).Text = Lv1.Items.Item(i).SubItems(8).Text
                            IsInList &= "1" : Exit For
                        Else
                            IsInList &= "0"
                        End If
                    Next
                    If InStr(IsInList, "1", CompareMethod.Text) = 0 Then
                        LV = Lv2.Items.Add(Lv1.Items.Item(i).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(1).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(2).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(3).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(4).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(5).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(6).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(7).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(8).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(9).Text)
                        LV.SubItems.Add(Lv1.Items.Item(i).SubItems(10).Text)
                    End If
                Else    'Jika listview2 masih kosong . . langsung tambah.
                    LV = Lv2.Items.Add(Lv1.Items.Item(i).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(1).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(2).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(3).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(4).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(5).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(6).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(7).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(8).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(9).Text)
                    LV.SubItems.Add(Lv1.Items.Item(i).SubItems(10).Text)
                End If
                LV.Checked = True
            End If
        Next
        HitungJlh()
    End Sub

    ''' <summary>
    ''' Prints the queue on full pages of 39 labels, 3 across and 13 down. The Counter updates share
    ''' one transaction that is committed only after every label is laid out. EndDoc then finishes
    ''' the job, and Kosong clears both lists.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Try
            Dim Ans As String = MessageBox.Show("Anda yakin akan cetak QR Code?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Ans = vbNo Then Exit Sub

            'Juga update counter di purchase_details supaya stock owner tidak bisa generate B part lagi karena jumlah Bpart ada batasnya
            'Dicetak per barang berdasarkan dengan nilai qty_cetak dari listview2
            Dim PrintQR = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            PrintQR.Width = 12189
            PrintQR.Height = 18709

            PrintQR.Font = New Font("Courier New", 7, FontStyle.Bold)
            Dim cetak As Integer = 0
            Dim NoFaktur As String = ""

            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            For i As Integer = 0 To Lv2.Items.Count - 1
                'Update counter terlebih dahulu . .
                SQL = "Update Purchase_Details Set Counter = ISNULL(Counter,0) + 1 where urut = '" & Lv2.Items(i).SubItems(9).Text.Replace("'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' NoFaktur is filled from column 1, the stock-owner code, which starts the first
                ' text line.
                NoFaktur = Lv2.Items(i).SubItems(1).Text
                For X As Integer = 0 To Val(Lv2.Items(i).SubItems(8).Text) - 1
                    'Cetak sebanyak qty_cetak untuk setiap barang . .
                    If cetak > 0 Then   ' Check Apakah harus New Page
                        ' Label cetak 39, 78 and so on (the 40th, 79th, ...) begins a new page,
                        ' and the font is assigned again after NewPage.
                        If cetak Mod 39 = 0 Then
                            PrintQR.NewPage()
                            PrintQR.Font = New Font("Courier New", 7, FontStyle.Bold)
                        End If
                    End If
                    Dim XP, YP As Long
                    ' This gives the slot within the page. For cetak 44, iX is 5, so the column is
                    ' 5 Mod 3 = 2 and the row is 5 \ 3 = 1. The label lands at XP = 10 + 2*3900 =
                    ' 7810 and YP = 100 + 1350 = 1450.
                    Dim iX As Integer = cetak Mod 39
                    XP = 10 + ((iX) Mod 3) * 3900
                    YP = 100 + (iX \ 3) * 1350
                    ' The QR code encodes column 9 (urut) and is drawn 1500 units square. The text
                    ' lines start 1400 to the right of its left edge, at 250, 450, 650 and 1050
                    ' below its top.
                    PrintQR.PaintPicture(Generate_QR(Lv2.Items(i).SubItems(9).Text), XP, YP, 1500, 1500)

                    PrintQR.CurrentX = XP + 1400 : PrintQR.CurrentY = YP + 250
                    PrintQR.Print(NoFaktur & "|" & Lv2.Items(i).SubItems(2).Text)

                    PrintQR.CurrentX = XP + 1400 : PrintQR.CurrentY = YP + 450
                    PrintQR.Print(Lv2.Items(i).SubItems(3).Text & "|" & Lv2.Items(i).SubItems(4).Text)

                    PrintQR.CurrentX = XP + 1400 : PrintQR.CurrentY = YP + 650
                    PrintQR.Print(Lv2.Items(i).SubItems(5).Text)

                    PrintQR.CurrentX = XP + 1400 : PrintQR.CurrentY = YP + 1050
                    PrintQR.Print(Lv2.Items(i).SubItems(9).Text.ToUpper)

                    cetak = cetak + 1
                Next
            Next
            ' Counters are committed before EndDoc finishes the print job. An exception anywhere
            ' above goes to Catch, which calls CloseTrans without reaching Commit.
            Cmd.Transaction.Commit()
            CloseTrans()
            PrintQR.EndDoc()
            Kosong()
            TxtValue.Focus()
        Catch ex As Exception
            CloseTrans()
            ' The log includes the last statement assigned to SQL, so a failure shows which
            ' counter update was running.
            WriteLog("[!!!] " & sender.ToString() & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a 90 by 90 QR bitmap from isi with ZXing, using UTF-8 encoding and no ECI header.
    ''' </summary>
    Function Generate_QR2(ByVal isi As String)
        Dim Enc = New ZXing.QrCode.QrCodeEncodingOptions
        With Enc
            .DisableECI = True
            .CharacterSet = "UTF-8"
        End With

        Dim QR = New ZXing.BarcodeWriter
        With QR
            .Options = Enc
            .Options.Width = 90
            .Options.Height = 90
            .Format = ZXing.BarcodeFormat.QR_CODE
        End With
        Dim Imagex = New Bitmap(QR.Write(isi))
        Return Imagex
    End Function

    Private Sub Lv2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv2.DoubleClick
        ' Double-clicking a queued row removes it, and the total is counted again.
        Lv2.FocusedItem.Remove()
        HitungJlh()
    End Sub

    Private Sub BtnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearAll.Click
        Dim AnsClear As String = MessageBox.Show("Anda yakin akan clear all?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If AnsClear = vbNo Then Exit Sub

        Lv2.Items.Clear()
        HitungJlh()
    End Sub

    ''' <summary>
    ''' Lets an authorised user lower the copy count of one queued row. Grant_Oto is asked for the
    ''' named permission first. The new value must be numeric, above 0 and no larger than the
    ''' current column 8 value.
    ''' </summary>
    Private Sub UbahJumlahCetakQRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahJumlahCetakQRToolStripMenuItem.Click
        If Lv2.Items.Count = 0 Then Exit Sub
        If Lv2.FocusedItem Is Nothing Then Exit Sub

        Dim Akses As Boolean = Grant_Oto("CETAK QR CODE DENGAN JUMLAH TERTENTU", True)
        If Akses = False Then Exit Sub

        Dim tempVar As String = InputBox("Masukkan jumlah QR yang akan dicetak.", "Ubah Jumlah Cetak", "", -1, -1)
        ' Cancelling the box or leaving it empty keeps the current count.
        If tempVar = "" Then Exit Sub
        If IsNumeric(tempVar) = False Then
            MessageBox.Show("Jumlah harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' With a row queued at 5, inputs 1 to 5 are accepted and 6 is refused. After a change to 3
        ' the cap becomes 3, so raising the count again means adding the row from Lv1 once more.
        If tempVar > Val(Lv2.FocusedItem.SubItems(8).Text) Then
            MessageBox.Show("Jumlah cetak tidak boleh lebih dari stock!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' This catches 0 and negative input, for example "-2".
        If tempVar <= 0 Then
            MessageBox.Show("Jumlah cetak tidak boleh <= 0 !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Lv2.FocusedItem.SubItems(8).Text = tempVar
        HitungJlh()
    End Sub

    ''' <summary>
    ''' Adds up column 8 of every Lv2 row, each passed through ChangeDotToNothing, and shows the sum
    ''' with N0 grouping. Rows of 3 and 1200 show as 1,203 with a comma group separator.
    ''' </summary>
    Private Sub HitungJlh()
        Dim gJumlah As Integer = 0

        For i As Integer = 0 To Lv2.Items.Count - 1
            gJumlah += ChangeDotToNothing(Lv2.Items(i).SubItems(8).Text)
        Next
        TxtGJlh.Text = Format(gJumlah, "N0")
    End Sub

    ''' <summary>
    ''' A small-label version of BtnPrint that keeps the same counter transaction and label data. It
    ''' uses a 500-unit QR, a size-5 font, PaperSize 5 and rows of 10 labels flowing down the sheet.
    ''' </summary>
    Private Sub BtnPrintKecil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrintKecil.Click
        Try
            Dim Ans As String = MessageBox.Show("Anda yakin akan cetak QR Code?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Ans = vbNo Then Exit Sub

            'Juga update counter di purchase_details supaya stock owner tidak bisa generate B part lagi karena jumlah Bpart ada batasnya
            'Dicetak per barang berdasarkan dengan nilai qty_cetak dari listview2
            Dim PrintQR = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            Const LebarKertas As Short = 5
            PrintQR.PaperSize = LebarKertas

            Dim XP As Long = 10
            Dim YP As Long = 100
            Dim cetak As Integer = 0
            Dim NoFaktur As String = ""

            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            For i As Integer = 0 To Lv2.Items.Count - 1
                'Update counter terlebih dahulu . .
                SQL = "Update Purchase_Details Set Counter = ISNULL(Counter,0) + 1 where urut = '" & Lv2.Items(i).SubItems(9).Text.Replace("'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                NoFaktur = Lv2.Items(i).SubItems(1).Text
                For X As Integer = 0 To Val(Lv2.Items(i).SubItems(8).Text) - 1
                    'Cetak sebanyak qty_cetak untuk setiap barang . .

                    PrintQR.PaintPicture(Generate_QR(Lv2.Items(i).SubItems(9).Text), XP, YP, 500, 500)

                    PrintQR.Font = New Font("Courier New", 5, FontStyle.Bold)
                    PrintQR.CurrentX = XP + 520 : PrintQR.CurrentY = YP + 20
                    PrintQR.Print(NoFaktur & "|" & Lv2.Items(i).SubItems(2).Text)

                    PrintQR.CurrentX = XP + 520 : PrintQR.CurrentY = YP + 120
                    PrintQR.Print(Lv2.Items(i).SubItems(3).Text & "|" & Lv2.Items(i).SubItems(4).Text)

                    PrintQR.CurrentX = XP + 520 : PrintQR.CurrentY = YP + 220
                    PrintQR.Print(Lv2.Items(i).SubItems(5).Text)

                    PrintQR.CurrentX = XP + 520 : PrintQR.CurrentY = YP + 320
                    PrintQR.Print("")

                    PrintQR.CurrentX = XP + 520 : PrintQR.CurrentY = YP + 420
                    PrintQR.Print(Lv2.Items(i).SubItems(9).Text.ToUpper)

                    ' After each label XP moves right by 1150. After every 10th label XP returns
                    ' to 10 and YP moves down 650. Labels cetak 0 to 9 sit at XP 10, 1160, ...
                    ' 10360 on YP 100, and cetak 10 starts at (10, 750). The cetak = 0 branch
                    ' makes the same step that the Else branch would.
                    If cetak = 0 Then   'Pertama kali
                        XP += 1150  'Tambah ke samping
                    Else
                        If (cetak + 1) Mod 10 = 0 Then
                            XP = 10
                            YP += 650   'Tambah ke bawah
                        Else
                            XP += 1150  'Tambah ke samping
                        End If

                        ' After every 300th label EndDoc ends the current job and the position
                        ' goes back to (10, 100). Each job therefore holds at most 30 rows of 10
                        ' labels.
                        If (cetak + 1) Mod 300 = 0 Then
                            PrintQR.EndDoc()
                            XP = 10 : YP = 100
                        End If
                    End If

                    cetak = cetak + 1
                Next
            Next
            ' As in BtnPrint, the counters are committed before the final EndDoc, and Kosong then
            ' empties both lists.
            Cmd.Transaction.Commit()
            CloseTrans()
            PrintQR.EndDoc()
            Kosong()
            TxtValue.Focus()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString() & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
