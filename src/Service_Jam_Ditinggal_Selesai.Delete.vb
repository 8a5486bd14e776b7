Imports System.Data.SqlClient

Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter on the finish date moves focus on to the pickup checkbox.
    ''' </summary>
    Private Sub TglSelesai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglSelesai.KeyPress
        If e.KeyChar = vbCr Then
            ChkAmbil.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter on the pickup date jumps to CmbHilang.
    ''' </summary>
    Private Sub TglAmbil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglAmbil.KeyPress
        If e.KeyChar = vbCr Then
            CmbHilang.Focus()
        End If
    End Sub
    Private Sub ChkAmbil_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAmbil.CheckedChanged

    End Sub
    Private Sub ChkAmbil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAmbil.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter skips the pickup date when it is disabled and goes straight to BtnSimpan.
            If TglAmbil.Enabled = True Then
                TglAmbil.Focus()
            Else
                BtnSimpan.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancels a finished watch service in one transaction. It resets the step and the finish and
    ''' pickup fields, returns each part's quantity to its purchase batch and to barang.stock, and
    ''' deletes the parts and labour lines. It then checks the stock figures of every item listed in
    ''' LJual, removes a matching payoff record and commits. A stock mismatch on any item rolls
    ''' everything back.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' OtoID is cleared first, so a value left from an earlier authorisation cannot pass the
        ' blank check below.
        OtoID = ""
        OtoNoFak = TxtNoFaktur.Text
        ' Level 3 users must authorise through the Otorisasi dialog, and the only test afterwards
        ' is that OtoID is not blank. Every other level authorises with its own UserID.
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()

            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses hapus data service!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If

        ' The empty invoice check runs after authorisation, so a level 3 user sees the dialog even
        ' when no invoice is chosen.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LvService.Focus()
            Exit Sub
        End If

        Dim iMsg As DialogResult
        ' Answering No leaves the data untouched, since no connection has been opened yet.
        iMsg = MessageBox.Show("Batalkan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If iMsg = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim NoPel As String
        Dim KetStep As String
        ' These lookups use a plain connection, which is closed before the transaction opens at
        ' OpenConnTrans.
        OpenConn()

        NoPel = ""
        ' Finds a payoff whose bayar row has no_bayar '2' and whose details reference this
        ' invoice, and TOP 1 keeps only one. NoPel stays empty when none exists, and the payoff
        ' deletes near the end are then skipped.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & SqlLiteral(TxtNoFaktur.Text) & "' and a.no_bayar = '2'"
        Using rb As SqlDataReader = Open(SQL, False)
            With rb
                If .Read Then
                    NoPel = !no_pelunasan
                End If
            End With
        End Using

        ' Only the presence of a service_jam row matters here, because dp is read but its value is
        ' never used. For example, an existing row gives step 2, and no row leaves step 1.
        KetStep = "1"
        SQL = "Select dp from service_jam where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
        Using rb As SqlDataReader = Open(SQL, False)
            With rb
                If .Read Then
                    KetStep = "2"
                End If
            End With
        End Using
        CloseConn()

        ' Every write from here to the commit goes through ExecuteTrans on this one transaction,
        ' so a rollback on a stock mismatch undoes all of them.
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction

        ' Step_Ke takes KetStep, 1 or 2 depending on the lookup above.
        SQL = "Update Service_Jam Set Step_Ke = '" & KetStep & "' "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
        ExecuteTrans(SQL, False, -1, "")

        ' All four finish and pickup fields are nulled together.
        SQL = "Update Service_Jam_Details "
        SQL = SQL & "Set tgl_selesai = NULL,userid_tgl_selesai = NULL,tgl_ambil = NULL,userid_tgl_ambil = NULL "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
        ExecuteTrans(SQL, False, -1, "")


        ' The part rows are read before Service_Jam_Barang is deleted, because jumlah,
        ' urut_pembelian and the item key are needed to restore stock.
        SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"

        Dim h As Integer
        Dim qJumlahKeluar As Double
        Dim SisaKeluarPerFaktur As Boolean
        Dim SisaBarangKeluar As Double
        Dim i As Integer
        Dim SisaBarangBeli As Double

        ' The parts are read inside the transaction through BindingTrans, and each result set is
        ' taken from the table named MyTable.
        Using rb1 As DataSet = BindingTrans(SQL, False)
            For h = 0 To rb1.Tables("MyTable").Rows.Count - 1
                ' qJumlahKeluar starts at the row's jumlah and shrinks as the batches absorb it.
                qJumlahKeluar = rb1.Tables("MyTable").Rows(h)("jumlah")

                SisaKeluarPerFaktur = False
                SisaBarangKeluar = 0

                SQL = "Select jumlah As JlhBeli,Sisa,urut "
                SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "urut = '" & rb1.Tables("MyTable").Rows(h)("urut_pembelian") & "'"

                Using rb2 As DataSet = BindingTrans(SQL, False)
                    With rb2.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For i = 0 To .Rows.Count - 1
                                ' jlhbeli - sisa is how much of the batch has gone out. If that is
                                ' less than what is still to return, the batch is filled back to
                                ' jlhbeli and the rest carries to the next row. Otherwise the
                                ' remainder is added to sisa and the loop stops. For example, with
                                ' jlhbeli 10 and sisa 7, a return of 2 sees 3 used, which is not
                                ' below 2, so sisa becomes 9. A return of 5 instead sets sisa to
                                ' 10 and carries 2.
                                If .Rows(i)("jlhbeli") - .Rows(i)("sisa") < qJumlahKeluar Then
                                    SisaBarangBeli = .Rows(i)("jlhbeli")
                                    qJumlahKeluar = qJumlahKeluar - (.Rows(i)("jlhbeli") - .Rows(i)("sisa"))
                                    SisaKeluarPerFaktur = True
                                Else
                                    SisaBarangBeli = .Rows(i)("sisa") + qJumlahKeluar
                                    SisaKeluarPerFaktur = False
                                End If

                                ' The batch row is matched by urut alone.
                                SQL = "Update purchase_details set sisa = " & SisaBarangBeli & " where "
                                SQL = SQL & "urut = '" & .Rows(i)("urut") & "'"
                                ExecuteTrans(SQL, False, -1, "")

                                If SisaKeluarPerFaktur = False Then
                                    Exit For
                                End If
                            Next
                        End If
                    End With
                End Using

                ' barang.stock grows by the row's original jumlah, not by the reduced
                ' qJumlahKeluar, so the whole quantity comes back even if the batches could not
                ' absorb all of it.
                SQL = "Update Barang set stock = stock + " & rb1.Tables("MyTable").Rows(h)("jumlah") & " "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_stock_owner = '" & rb1.Tables("MyTable").Rows(h)("kode_stock_owner") & "' and "
                SQL = SQL & "kode_jenis = '" & rb1.Tables("MyTable").Rows(h)("kode_jenis") & "' and "
                SQL = SQL & "kode_merk = '" & rb1.Tables("MyTable").Rows(h)("kode_merk") & "' and "
                SQL = SQL & "kode_kategori = '" & rb1.Tables("MyTable").Rows(h)("kode_kategori") & "' and "
                SQL = SQL & "kode_barang = '" & rb1.Tables("MyTable").Rows(h)("kode_barang") & "' and "
                SQL = SQL & "kode_modal = '" & rb1.Tables("MyTable").Rows(h)("kode_modal") & "' and "
                SQL = SQL & "kode_supplier = '" & rb1.Tables("MyTable").Rows(h)("kode_supplier") & "'"

                ExecuteTrans(SQL, False, -1, "")
            Next
        End Using

        ' The parts and labour lines are removed only after their quantities have been put back.
        SQL = "Delete From Service_Jam_Barang "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
        ExecuteTrans(SQL, False, -1, "")

        SQL = "Delete From Service_Jam_Jasa "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
        ExecuteTrans(SQL, False, -1, "")

        Dim GS As Integer
        Dim SS As Integer
        Dim A As Integer

        Dim Gal1 As String
        Dim Gal2() As String
        ' Consistency check for each item still listed in LJual. It runs inside the transaction,
        ' so it sees the stock as restored above.
        For A = 0 To LJual.Items.Count - 1
            GS = 0
            SS = 0

            ' Column 6 holds the purchase urut. The item text has XXX in field 5, so kode_modal is
            ' taken from Gal2(5), looked up through that urut.
            Gal1 = GetGalo2Trans(LJual.Items(A).SubItems(6).Text)
            Gal2 = Gal1.Split("|")

            xSplit = LJual.Items(A).Text.Split("|")

            ' GS is barang.stock and SS is the sum of sisa over every batch of the same item. The
            ' join matches all seven key parts.
            SQL = "Select a.stock,sum(b.sisa) as sisa "
            SQL = SQL & "From Barang as a inner join purchase_details as b on "
            SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
            SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
            SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
            SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & Gal2(5).Trim & "' and "
            SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"

            SQL = SQL & "Group by a.stock"

            Using rbStcok As SqlDataReader = OpenTrans(SQL, False)
                With rbStcok
                    ' With no matching row both values stay 0, which passes the GS against SS
                    ' test.
                    If .Read() Then
                        GS = General_Class.CekZERO(!stock)
                        SS = General_Class.CekZERO(!sisa)
                    End If
                End With
            End Using

            ' A mismatch rolls back the main transaction, and the CmdHosting transaction too when
            ' it exists. It then shows the item key, logs the invoice, closes the transaction and
            ' returns without committing.
            If GS <> SS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If

                MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & _
                    vbCr & "KODE STOCK OWNER : " & xSplit(0).Trim & _
                    vbCr & "KODE JENIS : " & xSplit(1).Trim & _
                    vbCr & "KODE MERK : " & xSplit(2).Trim & _
                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & _
                    vbCr & "KODE BARANG : " & xSplit(4).Trim & _
                    vbCr & "KODE MODAL : " & Gal2(5).Trim & _
                    vbCr & "KODE SUPPLIER : " & xSplit(6).Trim & _
                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & _
                    vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!" _
                    , "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                WriteLog("[!!!] " & sender.ToString() & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")

                CloseTrans()
                Exit Sub
            End If

            ' CekStock at the current server time must equal GS, and any difference aborts the
            ' same way as above.
            If CekStock(KodePerusahaan, _
                     xSplit(0).Trim, _
                     xSplit(1).Trim, _
                     xSplit(2).Trim, _
                     xSplit(3).Trim, _
                     xSplit(4).Trim, _
                     Gal2(5).Trim, _
                     xSplit(6).Trim, _
                     Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> GS Then

                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If

                MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & _
                   vbCr & "KODE STOCK OWNER : " & xSplit(0).Trim & _
                   vbCr & "KODE JENIS : " & xSplit(1).Trim & _
                   vbCr & "KODE MERK : " & xSplit(2).Trim & _
                   vbCr & "KODE KATEGORI : " & xSplit(3).Trim & _
                   vbCr & "KODE BARANG : " & xSplit(4).Trim & _
                   vbCr & "KODE MODAL : " & Gal2(5).Trim & _
                   vbCr & "KODE SUPPLIER : " & xSplit(6).Trim & _
                   vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & _
                   vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!" _
                   , "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                WriteLog("[!!!] " & sender.ToString() & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")

                CloseTrans()
                Exit Sub
            End If

            ' A second CekStock call, with a fresh server time, must equal SS.
            If CekStock(KodePerusahaan, _
                     xSplit(0).Trim, _
                     xSplit(1).Trim, _
                     xSplit(2).Trim, _
                     xSplit(3).Trim, _
                     xSplit(4).Trim, _
                     Gal2(5).Trim, _
                     xSplit(6).Trim, _
                     Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SS Then

                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If

                MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & _
                   vbCr & "KODE STOCK OWNER : " & xSplit(0).Trim & _
                   vbCr & "KODE JENIS : " & xSplit(1).Trim & _
                   vbCr & "KODE MERK : " & xSplit(2).Trim & _
                   vbCr & "KODE KATEGORI : " & xSplit(3).Trim & _
                   vbCr & "KODE BARANG : " & xSplit(4).Trim & _
                   vbCr & "KODE MODAL : " & Gal2(5).Trim & _
                   vbCr & "KODE SUPPLIER : " & xSplit(6).Trim & _
                   vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & _
                   vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!" _
                   , "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                WriteLog("[!!!] " & sender.ToString() & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")

                CloseTrans()
                Exit Sub
            End If
        Next

        ' The payoff is removed in the order bayar, details, header, using the number found before
        ' the transaction began.
        If NoPel <> "" Then
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlLiteral(NoPel) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlLiteral(NoPel) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlLiteral(NoPel) & "'"
            ExecuteTrans(SQL, False, -1, "")
        End If

        ' The commit is reached only when every listed item has passed all three stock checks.
        Cmd.Transaction.Commit()
        CloseTrans()

        KoSoNg()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' Enter looks up a purchase batch whose urut equals the scanned text.
    ''' </summary>
    Private Sub TxtScanBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScanBarang.KeyPress
        Dim Gabung As String
        If e.KeyChar = vbCr Then
            Gabung = ""
            OpenConn()
            SQL = "Select a.*,a.harga_jual as HJ "
            SQL = SQL & "from purchase_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL = SQL & "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
            SQL = SQL & "a.kode_supplier = b.kode_supplier "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.urut = '" & SqlLiteral(TxtScanBarang.Text) & "'"
            Using rs As SqlDataReader = Open(SQL, False)
                With rs
                    If rs.Read Then
                        ' Builds the same ten-field key as LBarang_DoubleClick: field 5 is the XXX
                        ' placeholder, 7 is sisa, 8 is the batch selling price and 9 is no_faktur.
                        Gabung = !kode_stock_owner & "|" & !kode_jenis & "|" & !kode_merk & "|" & !kode_kategori & "|" & !kode_barang & "|XXX|" & !kode_supplier & "|" & !sisa & "|" & !hj & "|" & !no_faktur
                        xSplit = Gabung.Trim.Split("|")

                        TxtNamaBarang.Text = Gabung
                        TxtKodeBarang.Text = xSplit(4).Trim
                        TxtStockBarang.Text = xSplit(7).Trim
                        TxtHJualBarang.Text = Format(ChangeDotToNothing(xSplit(8).Trim), "N0")
                        TxtUrut.Text = TxtScanBarang.Text
                        LBarang.Visible = False

                        ' The fields are filled before this test, so a batch from a stock owner
                        ' other than xKodeSO clears them all again. The reader and connection are
                        ' closed here because Exit Sub skips the CloseConn further down.
                        If Not xKodeSO = !kode_stock_owner Then
                            MessageBox.Show("Barang ini bukan di cabang " & xKodeSO & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            rs.Close()
                            CloseConn()

                            TxtNamaBarang.Text = ""
                            TxtKodeBarang.Text = ""
                            TxtStockBarang.Text = "0"
                            TxtHJualBarang.Text = "0"
                            TxtUrut.Text = ""
                            TxtScanBarang.Text = ""
                            Exit Sub
                        End If

                        TxtHJualBarang.Focus()
                    Else
                        ' An unknown urut clears the scan box for another try.
                        MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        TxtScanBarang.Text = ""
                        TxtScanBarang.Focus()
                    End If
                End With
            End Using
            CloseConn()
        End If
        ' This runs for every key, Enter included, so Enter is swallowed after the lookup too.
        ' Only the digits 0 to 9 and backspace reach the box.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeBarang.KeyDown
        ' Down arrow moves focus from the code box into the suggestion list.
        If e.KeyCode = Keys.Down Then
            LBarang.Focus()
        End If
    End Sub
    Private Sub TxtKodeBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeBarang.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter moves on to the price and hides the suggestion list.
            TxtHJualBarang.Focus()
            LBarang.Visible = False
        End If
        ' Single quotes (Chr(39)) cannot be typed into the code box.
        If e.KeyChar = Chr(39) Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal. For example, A'B
    ''' becomes A''B. Nothing returns an empty string.
    ''' </summary>
    Private Function SqlLiteral(ByVal Nilai As String) As String
        If Nilai Is Nothing Then
            Return ""
        End If
        Return Nilai.Replace("'", "''")
    End Function

End Class
