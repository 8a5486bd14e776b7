Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the service in a fixed order: it checks the inputs and stock, then asks for
    ''' confirmation. Inside one transaction it puts back the stock of items saved earlier, writes
    ''' the new items, service fee, payments and photos, and rechecks stock for each item. It
    ''' commits, then prints. Any validation failure exits before the transaction starts. A failure
    ''' inside the transaction rolls it back.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' Sum of column 1 over all LCB rows, parsed with ChangeDotToNothing to match the "N0" text
        ' that the payment entry writes. For example, rows "300.000" and "200.000" give 500000.
        Dim TotBayar As Double = 0
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvService.Focus()
            Exit Sub
        End If
        If CmbHilang.SelectedIndex = -1 Then
            MessageBox.Show("Nota hilang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbHilang.Focus()
            Exit Sub
        End If
        ' Index 0 is the only choice that does not need a receiver name. Any later index also
        ' triggers the statement printout after saving.
        If CmbHilang.SelectedIndex > 0 Then
            If TxtPenerima.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama penerima harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtPenerima.Focus()
                Exit Sub
            End If
        End If
        For i As Integer = 0 To LCB.Items.Count - 1
            TotBayar = TotBayar + ChangeDotToNothing(LCB.Items.Item(i).SubItems(1).Text)
        Next
        ' Payment must match the balance only on pickup. For example, with TxtTSisa "500.000",
        ' rows totalling 500000 pass and 499999 fail. The text is compared to "0" exactly, so only
        ' that literal skips the check.
        If ChkAmbil.Checked Then
            If Not TxtTSisa.Text = "0" Then 'kalau di ambil ada sisa pembayaran, maka harus ada pembayaran
                If LCB.Items.Count = 0 Then
                    MessageBox.Show("Pembayaran harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbGCB.Focus()
                    Exit Sub
                End If
                If Not TotBayar = ChangeDotToNothing(TxtTSisa.Text) Then
                    MessageBox.Show("Pembayaran tidak boleh beda dari sisa bayar!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TabControl1.SelectedTab = TabPage2
                    CmbGCB.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' Set when any LCB row has "B" in column 7, the flag the payment entry adds to every row
        ' it creates. This decides later whether a settlement is written and receipts are printed.
        Dim PelunasanService As Boolean = False
        For i As Integer = 0 To LCB.Items.Count - 1
            If LCB.Items.Item(i).SubItems(7).Text = "B" Then
                PelunasanService = True
                Exit For
            End If
        Next
        If PelunasanService = True Then
            ' PelunasanService can only be true when LCB has rows, so this test comes down to
            ' whether pickup is unticked.
            If Not LCB.Items.Count = 0 And Not ChkAmbil.Checked Then
                MessageBox.Show("Pembayaran harus disertai dengan pengambilan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkAmbil.Focus()
                Exit Sub
            End If
        End If
        ' This applies even when the balance is "0": pickup with no payment row is always refused.
        If ChkAmbil.Checked And LCB.Items.Count = 0 Then
            MessageBox.Show("Pengambilan service harus disertai pembayaran!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbGCB.Focus()
            Exit Sub
        End If
        ' Together with the two checks above, only two cases get through: finished without any "B"
        ' payment, or finished and picked up with at least one payment.
        If Not ChkSelesai.Checked And Not ChkAmbil.Checked Then
            MessageBox.Show("Harus centang salah satu, selesai atau ambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkSelesai.Focus()
            Exit Sub
        End If
        If Not ChkSelesai.Checked And ChkAmbil.Checked Then
            MessageBox.Show("Harus selesai dahulu sebelum ambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkSelesai.Focus()
            Exit Sub
        End If
        ' The stock check runs on the plain connection, before any transaction. It is closed again
        ' when stock is short.
        OpenConn()
        Dim Pesan As String = ""  'cek stock galo dulu baru simpan dalam transaksi
        For i As Integer = 0 To LJual.Items.Count - 1
            ' Items marked "L" in column 7 skip the check. For the others, field 7 of the
            ' GetGalo2Trans result for the purchase key in column 6 is compared against the
            ' quantity in column 3.
            If Not LJual.Items.Item(i).SubItems(7).Text.Trim.ToUpper = "L" Then
                xSplit = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text)).Split("|")
                If Val(xSplit(7).Trim) < ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) Then
                    Pesan = Pesan & LJual.Items.Item(i).SubItems(1).Text & Chr(13)
                End If
            End If
        Next
        If Not Pesan = "" Then
            MessageBox.Show("Stock tidak mencukupi untuk item : " & Chr(13) & Pesan, "Perhatian")
            CloseConn()
            Exit Sub
        End If
        If LvFoto.Items.Count = 0 Then
            MessageBox.Show("Foto item perbaikan belum diambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TabControl1.SelectedTab = TabPage2
            BtnStart.Focus()
            Exit Sub
        End If
        ' LvFinal is rebuilt before the question, so the review tab matches the current inputs. It
        ' throws if a sold item's warranty date text cannot be parsed.
        IsiListview()
        Dim Tanya As DialogResult
        Tanya = MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Tanya = Windows.Forms.DialogResult.No Then Exit Sub
        ' Read once before the transaction and used only as the input time of the settlement
        ' header.
        Dim ServerTgl As Date = GetServerDate()
        Dim No_SO As String = "" : Dim xUrut As String = ""
        ' Single quotes are doubled because the invoice number is concatenated into every SQL text
        ' below.
        Dim xNoFaktur As String = TxtNoFaktur.Text.Replace("'", "''")
        OpenConnTrans()
        ' Every later ExecuteTrans, BindingTrans and OpenTrans call runs on Cmd, so it joins this
        ' transaction until the Commit or a Rollback.
        Cmd.Transaction = Cn.BeginTransaction()
        ' The items already saved for this invoice are undone first, so a repeated save replaces
        ' them instead of adding to them.
        SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & xNoFaktur & "'"
        Using Ds As DataSet = BindingTrans(SQL, False)
            For i As Integer = 0 To Ds.Tables("MyTable").Rows.Count - 1
                Dim xSisa As Double = Ds.Tables("MyTable").Rows(i).Item("jumlah")
                Dim IsiChange As Boolean = False : Dim xSisaNow As Double = 0
                SQL = "Select jumlah As JlhBeli,Sisa,urut "
                SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "urut = '" & Ds.Tables("MyTable").Rows(i).Item("urut_pembelian") & "'"
                Using Dt As DataSet = BindingTrans(SQL, False)
                    With Dt.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For y As Integer = 0 To .Rows.Count - 1
                                ' Returns the saved quantity to the purchase rows with the saved
                                ' urut_pembelian. A row whose used part (jlhbeli - sisa) is
                                ' smaller than what remains to return is filled back to jlhbeli,
                                ' and the loop moves on. Otherwise the remainder is added and the
                                ' loop stops. For example, jlhbeli 10 and sisa 4 with 3 to return
                                ' gives sisa 7. With 8 to return, it gives sisa 10 and carries 2
                                ' on.
                                If .Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa") < xSisa Then
                                    xSisaNow = .Rows(y).Item("jlhbeli")
                                    xSisa = xSisa - (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa"))
                                    IsiChange = True
                                Else
                                    xSisaNow = .Rows(y).Item("sisa") + xSisa
                                    IsiChange = False
                                End If
                                SQL = "Update purchase_details set sisa = " & xSisaNow & " where "
                                SQL = SQL & "urut = '" & .Rows(y).Item("urut") & "'"
                                ExecuteTrans(SQL, False, -1, "")
                                If IsiChange = False Then
                                    Exit For
                                End If
                            Next
                        End If
                    End With
                End Using
                'end perubahan stock

                SQL = "Update Barang set stock = stock + " & Ds.Tables("MyTable").Rows(i).Item("jumlah") & " "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_stock_owner = '" & Ds.Tables("MyTable").Rows(i).Item("kode_stock_owner") & "' and "
                SQL = SQL & "kode_jenis = '" & Ds.Tables("MyTable").Rows(i).Item("kode_jenis") & "' and "
                SQL = SQL & "kode_merk = '" & Ds.Tables("MyTable").Rows(i).Item("kode_merk") & "' and "
                SQL = SQL & "kode_kategori = '" & Ds.Tables("MyTable").Rows(i).Item("kode_kategori") & "' and "
                SQL = SQL & "kode_barang = '" & Ds.Tables("MyTable").Rows(i).Item("kode_barang") & "' and "
                SQL = SQL & "kode_modal = '" & Ds.Tables("MyTable").Rows(i).Item("kode_modal") & "' and "
                SQL = SQL & "kode_supplier = '" & Ds.Tables("MyTable").Rows(i).Item("kode_supplier") & "'"
                ExecuteTrans(SQL, False, -1, "")
            Next
        End Using
        ' Runs even when the SELECT found nothing, so the table ends with only the rows inserted
        ' below.
        SQL = "Delete from Service_Jam_Barang Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & xNoFaktur & "'"
        ExecuteTrans(SQL, False, -1, "")
        ' Step_Ke becomes '3' and the lost-note choice and receiver are stored only on pickup. A
        ' finish-only save leaves Service_Jam unchanged.
        If ChkAmbil.Checked Then
            SQL = "Update Service_Jam Set Step_Ke = '3',nota_hilang = '" & CmbHilang.SelectedIndex & "',penerima = '" & TxtPenerima.Text.Trim.ToUpper.Replace("'", "''") & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & xNoFaktur & "'"
            ExecuteTrans(SQL, False, -1, "")
        End If
        ' The finish date and user are written on every save. Pickup date, warranty length and
        ' warranty date are added only on pickup, and the leading comma joins them to the SET
        ' list.
        SQL = "Update Service_Jam_Details set "
        SQL = SQL & "tgl_selesai = '" & Format$(TglSelesai.Value, "yyyy-MM-dd") & "',userid_tgl_selesai = '" & UserID & "' "
        If ChkAmbil.Checked Then
            SQL = SQL & ",tgl_ambil = '" & Format$(TglAmbil.Value, "yyyy-MM-dd") & "',userid_tgl_ambil = '" & UserID & "', "
            SQL = SQL & "lama_garansi = '" & CmbGaransi.Text.Replace("'", "''") & "',tgl_garansi = '" & Format$(TglGaransi.Value, "yyyy-MM-dd") & "' "
        End If
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & xNoFaktur & "'"
        ExecuteTrans(SQL, False, -1, "")
        'pengetesan perubahan stock (2011.04.11)
        For i As Integer = 0 To LJual.Items.Count - 1
            ' LJual text holds "|"-separated key fields. Fields 0 to 4 and 6 give stock owner,
            ' type, brand, category, item and supplier. The capital code comes from field 5 of
            ' GetGalo2Trans instead of field 5 of the item text.
            xSplit = LJual.Items.Item(i).Text.Split("|")
            Dim Pisah() As String = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text)).Split("|")
            Dim xUrutan As Integer = 0
            ' Takes urutan from the first details row of this invoice. The same value is stored
            ' with every item inserted here.
            SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur = '" & xNoFaktur & "' "
            Using Rd As SqlDataReader = OpenTrans(SQL, False)
                If Rd.Read Then
                    xUrutan = Rd.Item("urutan")
                End If
            End Using
            SQL = "Insert Into Service_Jam_Barang (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
            SQL = SQL & "kode_barang,kode_modal,kode_supplier,urut_pembelian,jumlah,harga,harga_beli,diskon_nominal,urutan,"
            SQL = SQL & "lama_garansi,tgl_garansi,tgl_potong_stock)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & xNoFaktur & "','" & xSplit(0).Trim & "','"
            SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','" & xSplit(4).Trim & "','"
            ' Columns map in order. Column 6 becomes urut_pembelian, column 3 the quantity, column
            ' 2 the price, field 8 of GetGalo2Trans the buy price, column 4 the discount, column 8
            ' the warranty length and column 9 the warranty date text as it stands.
            SQL = SQL & Pisah(5).Trim & "','" & xSplit(6).Trim & "','" & LJual.Items.Item(i).SubItems(6).Text & "','"
            SQL = SQL & ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) & "','" 'jumlah
            SQL = SQL & ChangeDotToNothing(LJual.Items.Item(i).SubItems(2).Text) & "','" & ChangeCommaToDot(Pisah(8).Trim) & "','" 'harga, harga_beli
            SQL = SQL & ChangeDotToNothing(LJual.Items.Item(i).SubItems(4).Text) & "','" & xUrutan & "','" 'disc_nominal
            SQL = SQL & ChangeDotToNothing(LJual.Items.Item(i).SubItems(8).Text) & "','" & LJual.Items.Item(i).SubItems(9).Text & "','" '06 Feb 2012
            ' The stock-cut date is the finish date, not the server date.
            SQL = SQL & Format$(TglSelesai.Value, "yyyy-MM-dd") & "')" 'tgl potong stock selesai
            ExecuteTrans(SQL, False, -1, "")
            ' Decreases Barang.stock on the same seven-part key that the reversal above increased,
            ' so a repeated save with unchanged items leaves stock where it was.
            SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) & " "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
            SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and "
            SQL = SQL & "kode_merk = '" & xSplit(2).Trim & "' and "
            SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and "
            SQL = SQL & "kode_barang = '" & xSplit(4).Trim & "' and "
            SQL = SQL & "kode_modal = '" & Pisah(5).Trim & "' and "
            SQL = SQL & "kode_supplier = '" & xSplit(6).Trim & "'"
            ExecuteTrans(SQL, False, -1, "")
            Dim SisaBeli As Double = ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text)
            Dim xSisa As Double
            Dim IsiUpdate As Boolean = False : Dim JlhUpdate As Double = 0
            ' Takes the sold quantity out of the purchase rows with urut from column 6. A row with
            ' less sisa than still needed goes to 0 and the rest carries on. Otherwise sisa drops
            ' by the rest and the loop stops. For example, sisa 5 with 3 needed leaves 2.
            SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "urut = '" & LJual.Items.Item(i).SubItems(6).Text & "'"
            Using Ds As DataSet = BindingTrans(SQL, False)
                With Ds.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        For x As Integer = 0 To .Rows.Count - 1
                            If .Rows(x).Item("sisa") < SisaBeli Then
                                xSisa = 0
                                SisaBeli = SisaBeli - .Rows(x).Item("Sisa")
                                JlhUpdate = .Rows(x).Item("Sisa")
                                IsiUpdate = True
                            Else
                                xSisa = .Rows(x).Item("Sisa") - SisaBeli
                                JlhUpdate = SisaBeli
                                IsiUpdate = False
                            End If
                            SQL = "Update purchase_details set sisa = " & xSisa & " "
                            SQL = SQL & "Where urut = '" & .Rows(x).Item("urut") & "'"
                            ExecuteTrans(SQL, False, -1, "")
                            If IsiUpdate = False Then
                                Exit For
                            End If
                        Next
                    Else
                        MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Cmd.Transaction.Rollback()
                        CloseTrans()
                        Exit Sub
                    End If
                End With
            End Using
        Next
        ' With at least one sold item, the fee table is replaced by one 'JASA SERVICE' row of
        ' quantity 1 priced at TxtSTJasa. With no items, the saved fee rows stay as they were.
        If Not LJual.Items.Count = 0 Then
            SQL = "Delete From Service_Jam_Jasa where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & xNoFaktur & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Insert Into Service_Jam_Jasa (kode_perusahaan,no_faktur,kode_jasa,kode_jenis,jumlah,harga,diskon_nominal)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & xNoFaktur & "','JASA SERVICE','','1','" & ChangeDotToNothing(TxtSTJasa.Text) & "','0')"
            ExecuteTrans(SQL, False, -1, "")
        End If
        If ChkAmbil.Checked Then
            If PelunasanService = True Then
                ' The prefix is the pickup date as yyMMdd plus "VS", eight characters in all,
                ' matching the Left(no_pelunasan,8) filter passed to Get_Last_Number2. That result
                ' is appended with the width 3 argument.
                No_SO = Format$(TglAmbil.Value, "yyMMdd") & "VS" & Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format$(TglAmbil.Value, "yyMMdd") & "VS")
                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & No_SO & "','"
                SQL = SQL & Format$(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "','PELUNASAN SERVICE UMUM " & xNoFaktur.ToUpper & "','" & UserID & "','"
                SQL = SQL & Format$(ServerTgl, "yyyy-MM-dd HH:mm:ss") & "')"
                ExecuteTrans(SQL, False, -1, "")
                ' Values map by position: total takes TxtTSisa, pdiskon, ndiskon, disc_nominal and
                ' sisa are 0, bayar takes TxtTotal, urutan is 1 and flag_ppn is 'T'.
                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & No_SO & "','" & xNoFaktur.Trim.ToUpper & "','"
                SQL = SQL & Format$(TglFaktur.Value, "yyyy-MM-dd") & "','" & TxtKategori.Text.Replace("'", "''") & "','"
                SQL = SQL & TxtKdCust.Text.Trim.ToUpper.Replace("'", "''") & "','" & TxtNamaCust.Text.Trim.ToUpper.Replace("'", "''") & "','"
                SQL = SQL & ChangeDotToNothing(TxtTSisa.Text) & " ','0','0','0','0','"
                SQL = SQL & ChangeDotToNothing(TxtTotal.Text) & "','1','T')"
                ExecuteTrans(SQL, False, -1, "")
                For i As Integer = 0 To LCB.Items.Count - 1
                    ' One payment row per "B" entry, each with no_bayar '2'. The amount, percent,
                    ' charge, account and trace come from LCB columns 1, 4, 2, 3 and 6, and
                    ' kode_stock_owner from xKodeSO.
                    If LCB.Items.Item(i).SubItems(7).Text = "B" Then
                        SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                        SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner,no_trace)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & No_SO & "','2','"
                        SQL = SQL & Format$(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                        SQL = SQL & LCB.Items.Item(i).Text & "','" & ChangeDotToNothing(LCB.Items.Item(i).SubItems(1).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(LCB.Items.Item(i).SubItems(4).Text) & "','"
                        ' The charge column was written with "N2" grouping, so it passes through
                        ' ChangeDotToNothing1 and then ChangeCommaToDot before it goes into the
                        ' SQL.
                        SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items.Item(i).SubItems(2).Text)) & "','"
                        SQL = SQL & "PELUNASAN SERVICE UMUM : " & xNoFaktur.ToUpper & "','" & LCB.Items.Item(i).SubItems(3).Text & "','"
                        SQL = SQL & xKodeSO & "','" & LCB.Items.Item(i).SubItems(6).Text & "')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next
            End If
        End If
        If LvFoto.Items.Count <> 0 Then
            Try
                For i As Integer = 0 To LvFoto.Items.Count - 1
                    ' Each photo item's text is a name with the photo number as its second
                    ' space-separated word. The JPG file of the same name under the startup folder
                    ' is read.
                    xSplit = LvFoto.Items.Item(i).Text.Split(" ")
                    SQL = "Select * From Service_Jam_Foto "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & xNoFaktur & "' and "
                    SQL = SQL & "no_urut_foto = '" & xSplit(1).Trim & "'"
                    Using Ds As DataSet = BindingTrans(SQL, False)
                        With Ds.Tables("MyTable")
                            ' Photos whose number is already stored for this invoice are skipped,
                            ' so repeated saves do not insert them twice.
                            If .Rows.Count = 0 Then
                                fs = New System.IO.FileStream(Application.StartupPath & "\" & LvFoto.Items.Item(i).Text & ".jpg", IO.FileMode.Open, IO.FileAccess.Read)
                                FileSize = fs.Length
                                ReDim rawData(FileSize - 1)
                                fs.Read(rawData, 0, FileSize)
                                fs.Close()
                                SQL = "Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) "
                                SQL = SQL & "Values('" & KodePerusahaan & "','" & xNoFaktur.Trim.ToUpper & "'," & xSplit(1).Trim & ",@foto" & xSplit(1).Trim & ")"
                                ' The photo number in the parameter name keeps each photo's name
                                ' distinct on the shared Cmd. Parameters are added to it and not
                                ' removed here.
                                Cmd.Parameters.Add("@foto" & xSplit(1).Trim, SqlDbType.Image).Value = rawData
                                ExecuteTrans(SQL, False, -1, "")
                            End If
                        End With
                    End Using
                Next
            Catch ex As Exception
                Cmd.Transaction.Rollback()
                CloseTrans()
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        End If
        For i As Integer = 0 To LJual.Items.Count - 1
            Dim xStokGS As Integer = 0
            Dim xStokSS As Integer = 0
            Dim Pisah() As String = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text)).Split("|")
            xSplit = LJual.Items.Item(i).Text.Split("|")
            ' Checks each item after all writes: Barang.stock (GS) must equal the summed purchase
            ' sisa (SS) for the same key. When no joined row exists, both stay 0 and pass.
            SQL = "Select a.stock,sum(b.sisa) as sisa "
            SQL = SQL & "From Barang as a inner join purchase_details as b on "
            SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
            SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
            SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
            SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & Pisah(5).Trim & "' and "
            SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"
            SQL = SQL & "Group by a.stock"
            Using Rd As SqlDataReader = OpenTrans(SQL, False)
                If Rd.Read Then
                    xStokGS = CekZERO(Rd.Item("stock"))
                    xStokSS = CekZERO(Rd.Item("sisa"))
                End If
            End Using
            ' Any mismatch rolls back this transaction and CmdHosting's, if set, logs the invoice
            ' and leaves the form unchanged for another try.
            If xStokGS <> xStokSS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If
                MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) _
                                & "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & "KODE JENIS : " & xSplit(1).Trim & Chr(13) _
                                & "KODE MERK : " & xSplit(2).Trim & Chr(13) & "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) _
                                & "KODE BARANG : " & xSplit(4).Trim & Chr(13) & "KODE MODAL : " & Pisah(5).Trim & Chr(13) _
                                & "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) _
                                & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) _
                                & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!" _
                                , "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                CloseTrans()
                Exit Sub
            End If
            ' The CekStock result at the server time must also equal GS, and below it SS. Each of
            ' the three checks has its own message and log tag.
            If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, Pisah(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> xStokGS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If
                MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) _
                                & "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & "KODE JENIS : " & xSplit(1).Trim & Chr(13) _
                                & "KODE MERK : " & xSplit(2).Trim & Chr(13) & "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) _
                                & "KODE BARANG : " & xSplit(4).Trim & Chr(13) & "KODE MODAL : " & Pisah(5).Trim & Chr(13) _
                                & "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) _
                                & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) _
                                & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!" _
                                , "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                CloseTrans()
                Exit Sub
            End If
            If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, Pisah(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> xStokSS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If
                MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) _
                                & "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & "KODE JENIS : " & xSplit(1).Trim & Chr(13) _
                                & "KODE MERK : " & xSplit(2).Trim & Chr(13) & "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) _
                                & "KODE BARANG : " & xSplit(4).Trim & Chr(13) & "KODE MODAL : " & Pisah(5).Trim & Chr(13) _
                                & "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) _
                                & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) _
                                & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!" _
                                , "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                CloseTrans()
                Exit Sub
            End If
        Next
        ' Commit happens only after every item passed all three stock checks.
        Cmd.Transaction.Commit()
        CloseTrans()
        ' Deletes every .jpg in the startup folder through a hidden cmd.exe, without waiting for
        ' it. This includes the photo files just stored.
        Dim xPerintah As String : xPerintah = "Del """ & Application.StartupPath & "\*.jpg"""
        Shell("cmd.exe /c " & xPerintah, AppWinStyle.Hide, False, -1)
        If LCB.Items.Count <> 0 Then
            If PelunasanService = True Then
                ' Each receipt is printed twice, with the third argument False and then True.
                ' FlagPO chooses True or an empty string for the fourth argument.
                If FlagPO Then
                    Cetak_Kwitansi(TxtNoFaktur.Text, False, False, True, False)
                    Cetak_Kwitansi(TxtNoFaktur.Text, False, True, True, False)
                Else
                    Cetak_Kwitansi(TxtNoFaktur.Text, False, False, "", False)
                    Cetak_Kwitansi(TxtNoFaktur.Text, False, True, "", False)
                End If
            End If
            ' The handover receipt prints whenever any payment row exists, even without a "B"
            ' settlement.
            Cetak_Tanda_Terima(TxtNoFaktur.Text)
        End If
        ' The tool-use sheet is always printed twice.
        Cetak_Pemakaian_Alat(TxtNoFaktur.Text)
        Cetak_Pemakaian_Alat(TxtNoFaktur.Text)
        If CmbHilang.SelectedIndex > 0 Then
            Cetak_Surat_Penyataan(TxtNoFaktur.Text, CmbHilang.SelectedIndex)
        End If
        If ChkAmbil.Checked Then
            Cetak_Kartu_Garansi_Baterai(TxtNoFaktur.Text)
        End If
        ' KoSoNg resets the form for the next service once printing is done.
        KoSoNg()
        LvService.Focus()
    End Sub
End Class
