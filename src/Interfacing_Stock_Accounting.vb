''' <summary>
''' Lets the user pick, for the current company, an account code for each of the fourteen account
''' columns of its Interfacing row, such as persediaan, ppn_masukan, retur_pembelian and HPP. On
''' load, fourteen combo boxes are filled with the company's accounts. Each box is then set to the
''' item whose code matches the value already stored. The update button writes the chosen codes
''' back, updating the row when one exists and inserting it otherwise. Tampil copies the stored
''' codes into the K-prefixed variables, and it runs both after load and after each save.
''' </summary>
Public Class Interfacing_Stock_Accounting

    Private Lv As ListViewItem

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal; for example a'b
    ''' becomes a''b. Every value this form puts into SQL, including KodePerusahaan, goes through
    ''' it.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns the code part of a "code | description" item text, trimmed.
    ''' </summary>
    Private Function KodeAccount(ByVal Value As String) As String
        ' Text without a bar comes back whole and trimmed, and an empty text gives an empty
        ' string, because Split always returns at least one element.
        Return Value.Split("|"c)(0).Trim
    End Function

    Private Sub Interfacing_Stock_Accounting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection stays open for both reads below and is closed before Tampil, which opens
        ' its own.
        OpenConn()
        ' Clearing first keeps the lists from doubling if the load runs again. After Clear no item
        ' is selected, and a box stays that way when no stored code matches below.
        CmbPersediaan.Items.Clear()
        CmbPPNMasuk.Items.Clear()
        CmbRBeli.Items.Clear()
        CmbPendLL.Items.Clear()
        CmbPenjualan.Items.Clear()
        CmbRJual.Items.Clear()
        CmbCustUmum.Items.Clear()
        CmbChargeEDC.Items.Clear()
        CmbDiscJual.Items.Clear()
        CmbDiscBeli.Items.Clear()
        CmbPenjDO.Items.Clear()
        CmbHPP.Items.Clear()
        CmbJasa.Items.Clear()
        CmbBarang.Items.Clear()

        ' Only the current company's accounts are listed, in code order, leaving out codes whose
        ' last three characters are 000. The same list goes to all fourteen boxes, so a given
        ' index means the same account in each.
        SQL = "Select kode_account,keterangan from Accounts where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
        SQL = SQL & "right(kode_account,3) <> '000' order by kode_account"
        Using Rs = Open(SQL, False)
            Do While Rs.Read
                ' Item text is "code | description"; the matching loops below and KodeAccount both
                ' rely on the code coming before the first bar.
                CmbPersediaan.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbPPNMasuk.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbRBeli.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbPendLL.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbPenjualan.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbRJual.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbCustUmum.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbDiscJual.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbDiscBeli.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbPenjDO.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbChargeEDC.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbHPP.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbJasa.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
                CmbBarang.Items.Add(Rs("kode_account") & " | " & Rs("keterangan"))
            Loop
        End Using

        SQL = "select * from interfacing where kode_perusahaan = '" & SqlText(KodePerusahaan) & "'"
        Using Rs = Open(SQL, False)
            ' With no Interfacing row for the company, every box stays unselected, and a later
            ' save takes the insert path.
            If Rs.Read Then

                ' Each loop scans its box for the item whose code equals the stored column and
                ' selects the first hit. For example "110101 | Kas" splits into "110101 " and "
                ' Kas", and the trimmed first part is compared. A stored code missing from the
                ' list, such as one ending in 000, leaves the box unselected.
                For i = 0 To CmbPersediaan.Items.Count - 1
                    xSplit = CmbPersediaan.Items(i).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("persediaan")) Then
                        CmbPersediaan.SelectedIndex = i
                        Exit For
                    End If
                Next

                ' Same matching as above, for ppn_masukan; each loop that follows repeats it for
                ' one column and one box.
                For j = 0 To CmbPPNMasuk.Items.Count - 1
                    xSplit = CmbPPNMasuk.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("ppn_masukan")) Then
                        CmbPPNMasuk.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbRBeli.Items.Count - 1
                    xSplit = CmbRBeli.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("retur_pembelian")) Then
                        CmbRBeli.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbDiscBeli.Items.Count - 1
                    xSplit = CmbDiscBeli.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("diskon_pembelian")) Then
                        CmbDiscBeli.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbPendLL.Items.Count - 1
                    xSplit = CmbPendLL.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("pendapatan_lain")) Then
                        CmbPendLL.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbPenjualan.Items.Count - 1
                    xSplit = CmbPenjualan.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("penjualan")) Then
                        CmbPenjualan.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbPenjDO.Items.Count - 1
                    xSplit = CmbPenjDO.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("penjualan_DO")) Then
                        CmbPenjDO.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbRJual.Items.Count - 1
                    xSplit = CmbRJual.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("retur_penjualan")) Then
                        CmbRJual.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbDiscJual.Items.Count - 1
                    xSplit = CmbDiscJual.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("diskon_penjualan")) Then
                        CmbDiscJual.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbCustUmum.Items.Count - 1
                    xSplit = CmbCustUmum.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("customer_umum")) Then
                        CmbCustUmum.SelectedIndex = j
                        Exit For
                    End If
                Next


                ' Here charge_edc is matched after customer_umum, but the save lists it fifth. The
                ' order of these loops does not matter, since each one reads one column and sets
                ' only its own box.
                For j = 0 To CmbChargeEDC.Items.Count - 1
                    xSplit = CmbChargeEDC.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("charge_edc")) Then
                        CmbChargeEDC.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbHPP.Items.Count - 1
                    xSplit = CmbHPP.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("HPP")) Then
                        CmbHPP.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbJasa.Items.Count - 1
                    xSplit = CmbJasa.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("Pendapatan_Jasa_Service")) Then
                        CmbJasa.SelectedIndex = j
                        Exit For
                    End If
                Next

                For j = 0 To CmbBarang.Items.Count - 1
                    xSplit = CmbBarang.Items(j).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(Rs("Pendapatan_Barang_Service")) Then
                        CmbBarang.SelectedIndex = j
                        Exit For
                    End If
                Next

            End If
        End Using
        ' Closed before Tampil, which opens its own connection and reads the same row into the K
        ' variables.
        CloseConn()
        Tampil()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdate.Click
        OpenConn()

        ' Ada records whether the company already has an Interfacing row. The reader is closed by
        ' End Using before Execute runs the write.
        Dim Ada As Boolean
        Using Rs = Open("select * from interfacing where kode_perusahaan = '" & SqlText(KodePerusahaan) & "'", False)
            If Rs.Read Then
                Ada = True
            Else
                Ada = False
            End If
        End Using

        If Ada Then
            ' KodeAccount keeps only the code part of the item text, e.g. "110101 | Kas" gives
            ' "110101". Like the load loops, it splits on the bar and trims, so any code length
            ' works. An unselected box saves an empty string.
            SQL = "Update Interfacing set persediaan = '" & SqlText(KodeAccount(CmbPersediaan.Text)) & "',"
            SQL = SQL & "PPN_Masukan = '" & SqlText(KodeAccount(CmbPPNMasuk.Text)) & "',"
            SQL = SQL & "retur_pembelian = '" & SqlText(KodeAccount(CmbRBeli.Text)) & "',"
            SQL = SQL & "diskon_pembelian = '" & SqlText(KodeAccount(CmbDiscBeli.Text)) & "',"
            SQL = SQL & "charge_edc = '" & SqlText(KodeAccount(CmbChargeEDC.Text)) & "',"
            SQL = SQL & "pendapatan_lain = '" & SqlText(KodeAccount(CmbPendLL.Text)) & "',"
            SQL = SQL & "penjualan = '" & SqlText(KodeAccount(CmbPenjualan.Text)) & "',"
            SQL = SQL & "penjualan_do = '" & SqlText(KodeAccount(CmbPenjDO.Text)) & "',"
            SQL = SQL & "retur_penjualan = '" & SqlText(KodeAccount(CmbRJual.Text)) & "',"
            SQL = SQL & "diskon_penjualan = '" & SqlText(KodeAccount(CmbDiscJual.Text)) & "',"
            SQL = SQL & "customer_umum = '" & SqlText(KodeAccount(CmbCustUmum.Text)) & "',"
            SQL = SQL & "HPP = '" & SqlText(KodeAccount(CmbHPP.Text)) & "', "
            SQL = SQL & "Pendapatan_Jasa_Service = '" & SqlText(KodeAccount(CmbJasa.Text)) & "', "
            SQL = SQL & "Pendapatan_Barang_Service = '" & SqlText(KodeAccount(CmbBarang.Text)) & "' "
            SQL = SQL & "Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "'"
        Else

            ' The insert names its columns explicitly, and the Values list below must follow that
            ' same order, with kode_perusahaan first. The update sets the same fourteen columns,
            ' so both paths store the same data.
            SQL = "Insert Into Interfacing (kode_perusahaan,persediaan,ppn_masukan,retur_pembelian,diskon_pembelian,charge_edc,"
            SQL = SQL & "pendapatan_lain,penjualan,penjualan_do,retur_penjualan,diskon_penjualan,customer_umum,hpp,"
            SQL = SQL & "pendapatan_jasa_service,pendapatan_barang_service)"
            ' Each value is cut to its code by KodeAccount and quoted by SqlText. An unselected
            ' box inserts an empty string, not NULL, matching what the update path stores.
            SQL = SQL & "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(KodeAccount(CmbPersediaan.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbPPNMasuk.Text)) & "','" & SqlText(KodeAccount(CmbRBeli.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbDiscBeli.Text)) & "','" & SqlText(KodeAccount(CmbChargeEDC.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbPendLL.Text)) & "','" & SqlText(KodeAccount(CmbPenjualan.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbPenjDO.Text)) & "','" & SqlText(KodeAccount(CmbRJual.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbDiscJual.Text)) & "','" & SqlText(KodeAccount(CmbCustUmum.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbHPP.Text)) & "','" & SqlText(KodeAccount(CmbJasa.Text)) & "','"
            SQL = SQL & SqlText(KodeAccount(CmbBarang.Text)) & "')"

        End If


        ' SQL holds either the update or the insert built above; the insert is chosen only when
        ' the check found no row for the company.
        Execute(SQL, False)

        CloseConn()
        ' Reloads the K variables from the row just written so they reflect the new choices. The
        ' connection was closed first because Tampil opens its own.
        Tampil()
        MessageBox.Show("Data interfacing sudah diupdate . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Copies the company's Interfacing columns into the K-prefixed variables, passing each through
    ''' General_Class.CekNULL, the same call the load loops compare against. Without a row, every
    ''' variable is set to an empty string, so no values are left over from an earlier read.
    ''' </summary>
    Private Sub Tampil()
        OpenConn()
        Using Rs = Open("Select * from interfacing where kode_perusahaan = '" & SqlText(KodePerusahaan) & "'", False)
            If Rs.Read Then
                KPersediaan = General_Class.CekNULL(Rs("persediaan"))
                KPPNMasukan = General_Class.CekNULL(Rs("ppn_masukan"))
                KReturPembelian = General_Class.CekNULL(Rs("retur_pembelian"))
                KDiskonPembelian = General_Class.CekNULL(Rs("diskon_pembelian"))
                KChargeEDC = General_Class.CekNULL(Rs("charge_edc"))
                KPendapatanLain = General_Class.CekNULL(Rs("pendapatan_lain"))
                KPenjualan = General_Class.CekNULL(Rs("penjualan"))
                KPenjualanDO = General_Class.CekNULL(Rs("penjualan_do"))
                KReturPenjualan = General_Class.CekNULL(Rs("retur_penjualan"))
                KDiskonPenjualan = General_Class.CekNULL(Rs("diskon_penjualan"))
                KCustomerUmum = General_Class.CekNULL(Rs("customer_umum"))
                KHPP = General_Class.CekNULL(Rs("hpp"))
                KJasa = General_Class.CekNULL(Rs("Pendapatan_Jasa_Service"))
                KBarang = General_Class.CekNULL(Rs("Pendapatan_Barang_Service"))
            Else
                KPersediaan = ""
                KPPNMasukan = ""
                KReturPembelian = ""
                KDiskonPembelian = ""
                KChargeEDC = ""
                KPendapatanLain = ""
                KPenjualan = ""
                KPenjualanDO = ""
                KReturPenjualan = ""
                KDiskonPenjualan = ""
                KCustomerUmum = ""
                KHPP = ""
                KJasa = ""
                KBarang = ""
            End If
        End Using
        CloseConn()
        L1.Items.Clear()
    End Sub


End Class
