' Cancels a warranty claim and serves the rest of the claim form's events. BtnHapus_Click runs
' everything inside one transaction in a fixed order. First, for each stored claim item, it gives
' the quantity back to purchase_details.sisa and Barang.stock. Next it flags the claim header and
' its items as cancelled. Last, for each item in LvBarang, it checks that Barang.stock, the summed
' purchase remainders and CekStock all agree. The transaction is committed only when every item
' passes. The other handlers chain Enter-key focus, load claim detail rows, fill the
' payment-method combo, print a receipt and open the photo dialog; all of them share the
' module-level SQL, Cn and Cmd objects.
Imports System.Data.SqlClient
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.ListViewItem
Imports System.Windows.Forms.DataGridView
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tab selected when a cancel is attempted with an empty item list, so the user lands on the
    ''' items page.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Payment group combo; its selection drives which payment methods CmbCB lists.
    ''' </summary>
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCB As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Doubles every single quote so that a value can sit inside a quoted SQL literal without
    ''' ending it early; most string values below go through this helper.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub BtnHapus_Click(sender As Object, e As EventArgs) Handles BtnHapus.Click
        ' A claim number is required because every query below filters on it.
        If TxtNoKlaim.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor klaim garansi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoKlaim.Focus() : Exit Sub
        End If
        ' At least one listed item is required, since the stock checks after the cancel loop over
        ' LvBarang rather than over the database rows.
        If LvBarang.Items.Count = 0 Then
            MessageBox.Show("Klaim barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TabControl1.SelectedTab = TabPage2 : Exit Sub
        End If
        Dim msg As String = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msg = vbNo Then Exit Sub

        Dim Row As Integer
        Dim GS As Double
        Dim ST As Double : Dim Kr As Boolean
        Dim JlhBeli As Double
        Dim Row1 As Integer : Dim no1 As Integer

        Dim Modal() As String
        Dim GS1 As Integer : Dim SS1 As Integer
        Try
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            SQL = "select * from Service_Jam_Klaim_Barang " & _
                  "where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                  "no_klaim_garansi = '" & TxtNoKlaim.Text.Replace("'", "''") & "'"
            ' Read inside the transaction, so the item rows belong to the same unit of work as the
            ' updates that follow.
            Using DsServiceKL As DataSet = BindingTrans(SQL, False)
                For Row = 0 To DsServiceKL.Tables("MyTable").Rows.Count - 1
                    'cek sisa barang
                    GS = CDbl(DsServiceKL.Tables("MyTable").Rows(Row).Item("jumlah"))
                    Kr = False : ST = 0
                    SQL = "Select jumlah As JlhBeli,Sisa,urut "
                    SQL += "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "urut = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("urut_pembelian")) & "'"
                    Using DsTrans As DataSet = BindingTrans(SQL, False)
                        With DsTrans.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For no1 = 0 To .Rows.Count - 1
                                    ' Used quantity is jlhbeli minus sisa. If that is less than
                                    ' what is left to return, the row is refilled to full and the
                                    ' rest carries over. Otherwise only GS is added. Example with
                                    ' GS 5: row A has jlhbeli 10 and sisa 7, so used is 3 < 5,
                                    ' sisa becomes 10 and GS becomes 2. Row B has jlhbeli 10 and
                                    ' sisa 4, so used is 6, which is at least 2; sisa becomes 6
                                    ' and the loop stops.
                                    If .Rows(no1).Item("jlhbeli") - .Rows(no1).Item("sisa") < GS Then
                                        JlhBeli = .Rows(no1).Item("jlhbeli")
                                        GS = GS - (.Rows(no1).Item("jlhbeli") - .Rows(no1).Item("sisa"))
                                        Kr = True
                                    Else
                                        JlhBeli = .Rows(no1).Item("sisa") + GS
                                        Kr = False
                                    End If
                                    SQL = "Update purchase_details set sisa = " & JlhBeli & " where "
                                    SQL += "urut = '" & SqlText(.Rows(no1).Item("urut")) & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                    ' Kr False means the remaining quantity was fully placed, so
                                    ' later purchase rows are left untouched.
                                    If Kr = False Then Exit For
                                Next no1
                            End If
                        End With
                    End Using
                    '-- untuk return stock jika dibatalkan
                    SQL = "Update Barang set stock = stock + " & DsServiceKL.Tables("MyTable").Rows(Row).Item("jumlah") & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_stock_owner")) & "' and "
                    SQL += "kode_jenis = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_jenis")) & "' and "
                    SQL += "kode_merk = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_merk")) & "' and "
                    SQL += "kode_kategori = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_kategori")) & "' and "
                    SQL += "kode_barang = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_barang")) & "' and "
                    SQL += "kode_modal = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_modal")) & "' and "
                    SQL += "kode_supplier = '" & SqlText(DsServiceKL.Tables("MyTable").Rows(Row).Item("kode_supplier")) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next Row
            End Using
            ' Cancellation is a flag update: header and item rows stay in the tables with Batal =
            ' 'Y'.
            SQL = "Update Service_Jam_Klaim_Garansi Set Batal = 'Y' "
            SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                   "no_klaim_garansi = '" & TxtNoKlaim.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Update Service_Jam_Klaim_Barang Set Batal = 'Y' "
            SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                    "no_klaim_garansi = '" & TxtNoKlaim.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' These checks run after all the updates and read through the same transaction, so
            ' they see the uncommitted new quantities.
            For Row1 = 0 To LvBarang.Items.Count - 1
                'CEK LAGI STOCK MY FIX CEK STOCK
                GS1 = 0 : SS1 = 0
                ' kode_modal is taken from field 5 of the value that GetGalo2Trans returns for
                ' subitem 3. The other key parts come from the item text split on "|".
                Modal = GetGalo2Trans((LvBarang.Items(Row1).SubItems(3).Text)).Split("|")
                xSplit = LvBarang.Items(Row1).Text.Split("|")
                ' Barang joined to purchase_details on the full item key gives the stock figure
                ' next to the summed remainders. If no row matches, GS1 and SS1 stay 0.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL &= "From Barang as a inner join purchase_details as b on "
                SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL &= "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "a.kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL += "a.kode_merk = '" & SqlText(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL += "a.kode_barang = '" & SqlText(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlText(Modal(5).Trim) & "' and "
                SQL += "a.kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                SQL &= "Group by a.stock"
                Using rs As SqlDataReader = OpenTrans(SQL, False)
                    If rs.Read Then
                        GS1 = General_Class.CekZERO(rs!stock)
                        SS1 = General_Class.CekZERO(rs!sisa)
                    End If
                End Using

                ' Stock must equal the sum of purchase remainders. On any mismatch the main
                ' transaction is rolled back, along with the hosting one when CmdHosting exists,
                ' and the user sees the item codes. The event is logged and the handler exits
                ' before committing.
                If GS1 <> SS1 Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & Modal(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                ' Second check compares CekStock for the item at the current server time against
                ' the Barang stock read above. It uses the same rollback-and-report path.
                If CekStock(KodePerusahaan, xSplit(0).Trim, _
                            xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, Modal(5).Trim, _
                            xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> GS1 Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & Modal(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                ' Third check compares the same CekStock result against the summed remainders.
                ' When the first check passed, GS1 equals SS1, so this compares against the same
                ' number.
                If CekStock(KodePerusahaan, xSplit(0).Trim, _
                            xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, Modal(5).Trim, _
                            xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SS1 Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & Modal(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next Row1

            ' Reached only when every listed item passed all three checks. After committing, the
            ' handler calls Kosong(True) and moves focus to ChkTgl.
            Cmd.Transaction.Commit()
            CloseTrans()
            Kosong(True) : ChkTgl.Focus()
        Catch ex As Exception
            CloseTrans()
            ' The last SQL string built is logged with the error, which points to the statement
            ' that was running when the exception occurred.
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the focused item back into the edit fields and removes it from the list, so saving
    ''' again would have to re-add it.
    ''' </summary>
    Private Sub LvBarang_DoubleClick(sender As Object, e As EventArgs) Handles LvBarang.DoubleClick
        If LvBarang.Items.Count = 0 Then
            Exit Sub
        End If
        TxtNamaBarang.Text = LvBarang.FocusedItem.Text
        TxtKodeBarang.Text = LvBarang.FocusedItem.SubItems(1).Text
        TxtJlhBarang.Text = ChangeDotToNothing(LvBarang.FocusedItem.SubItems(2).Text)
        ' Subitem 3 fills both TxtUrut and TxtScanBarang.
        TxtUrut.Text = LvBarang.FocusedItem.SubItems(3).Text
        TxtHJual.Text = LvBarang.FocusedItem.SubItems(4).Text
        TxtScanBarang.Text = LvBarang.FocusedItem.SubItems(3).Text
        LvBarang.FocusedItem.Remove()
        LBarang.Visible = False
        TxtKodeBarang.Focus()
    End Sub

    Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves focus along the input chain: teknisi, then kondisi, then permintaan, then GCB,
    ''' then CB, then the save button.
    ''' </summary>
    Private Sub TxtKondisiKlaim_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtKondisiKlaim.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPermintaanKlaim.Focus()
        End If
    End Sub

    Private Sub TxtPermintaanKlaim_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPermintaanKlaim.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbGCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads LvKlaimDetails with the stored item rows of the clicked claim number.
    ''' </summary>
    Private Sub LvKlaim_Click(sender As Object, e As EventArgs) Handles LvKlaim.Click
        If LvKlaim.Items.Count = 0 Then Exit Sub
        OpenConn()
        Try
            LvKlaimDetails.Items.Clear()
            SQL = "Select * from service_jam_klaim_barang " & _
                  "where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                  "no_klaim_garansi = '" & SqlText(LvKlaim.FocusedItem.Text) & "'"
            Using rs As SqlDataReader = Open(SQL, False)
                Do While rs.Read
                    Lv = LvKlaimDetails.Items.Add(rs!kode_stock_owner)
                    Lv.SubItems.Add(rs!kode_jenis)
                    Lv.SubItems.Add(rs!kode_merk)
                    Lv.SubItems.Add(rs!kode_kategori)
                    Lv.SubItems.Add(rs!kode_barang)
                    Lv.SubItems.Add(Format(rs!jumlah, "N0"))
                    Lv.SubItems.Add(Format(rs!harga, "N0"))
                    ' Line total is quantity times price minus the nominal discount. For example,
                    ' 2 × 50,000 − 5,000 gives 95,000, shown with N0 grouping and no decimals.
                    Lv.SubItems.Add(Format(((rs!jumlah * rs!harga) - rs!diskon_nominal), "N0"))
                Loop
            End Using
        Finally
            ' Finally closes the connection even when reading or formatting a row throws.
            CloseConn()
        End Try
    End Sub

    Private Sub CmbTeknisi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKondisiKlaim.Focus()
        End If
    End Sub

    Private Sub CmbGCB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lists only payment methods in the chosen group that are assigned to the current user through
    ''' users_cara_bayar and flagged for claims.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGCB.SelectedIndexChanged
        OpenConn()
        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL &= "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.cara_bayar = b.cara_bayar "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL += "a.kode_group = '" & CmbGCB.Text.Replace("'", "''") & "' and a.flag_klaim = 'Y' "
        SQL &= "order by a.cara_bayar"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                ' Each entry is shaped "cara_bayar | kode_account | charge", with the charge
                ' formatted to two decimals.
                CmbCB.Items.Add(rs!cara_bayar & " | " & rs!kode_account & " | " & Format(rs!charge, "N2"))
            Loop
        End Using
        CmbCB.SelectedItem = -1
        CloseConn()
    End Sub

    Private Sub CmbCB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Prints the receipt for the focused service invoice after a Yes confirmation.
    ''' </summary>
    Private Sub CetakTandaTerimaBarangKonsumenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CetakTandaTerimaBarangKonsumenToolStripMenuItem.Click
        If LvService.Items.Count = 0 Then Exit Sub
        Dim msg As String = MessageBox.Show("Cetak tanda terima barang konsumen klaim garansi?", _
                                            "Perhatian", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msg = vbNo Then Exit Sub
        Cetak_Tanda_Terima_Barang_Konsumen_Klaim_Garansi(LvService.FocusedItem.Text)
        LvService.Focus()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If LvService.Items.Count = 0 Then Exit Sub
        Dim jenis As String
        ' Subitem 7 holds the service type. Photos are opened only for the two types named below,
        ' compared after trimming and upper-casing.
        jenis = LvService.FocusedItem.SubItems(7).Text.Trim.ToUpper
        If jenis <> "SERVICE UMUM" And jenis <> "SERVICE BT/TJ" Then
            MessageBox.Show("Nomor faktur " & LvService.FocusedItem.Text & " bukan service umum/BT TJ!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Fills the dialog before showing it: the invoice number, then one list entry per photo as
        ' "no_faktur no_urut_foto".
        With Service_Jam_Display_New_Foto_Dialog
            .TxtNoFaktur.Text = LvService.FocusedItem.Text
            'tarik data foto
            OpenConn()
            .LvFoto.Items.Clear()
            SQL = "select no_faktur,no_urut_foto from service_jam_foto "
            SQL &= "where kode_perusahaan = '" & KodePerusahaan & _
                    "' and no_faktur = '" & SqlText(LvService.FocusedItem.Text) & "'"
            Using rs As SqlDataReader = Open(SQL, False)
                Do While rs.Read
                    .LvFoto.Items.Add(rs!no_faktur & " " & rs!no_urut_foto)
                Loop
            End Using
            CloseConn()
            ' The caption switches the dialog's save button to update mode. The ampersand makes U
            ' its Alt-key mnemonic.
            .BtnSimpan.Text = "&Update"
            .ShowDialog()
        End With
        LvService.Focus()
    End Sub

    Private Sub LvDetailsBarang_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
End Class
