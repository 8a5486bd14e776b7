' Loads, regenerates and deletes saved sales settlement records on this form. Leaving the
' settlement-number box either builds a new number or loads the saved header, its invoice rows and
' its payment rows into the LFaktur and LPembayaran lists, then switches the save button to Update
' mode and enables delete. Deletion runs in one transaction: it resets invoice and return flags,
' removes the detail, payment and header rows, then removes the linked journal entries. Handlers
' share the SQL, Lv, xSplit and KodeVoucher fields, and every reader is opened between OpenConn
' and CloseConn or inside OpenConnTrans.
Imports System.Data.SqlClient
Partial Public Class Pelunasan_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty box gets a new number made of the date as yyMMdd, then "VJ", then the value
    ''' Get_Last_Number returns. The eight-character prefix is passed with Left(no_pelunasan,8) so
    ''' the lookup only looks at numbers sharing the same day and "VJ" code. A filled box is treated
    ''' as an existing number and loaded.
    ''' </summary>
    Public Sub TxtNoVal_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNoVal.Leave
        If TxtNoVal.Text.Trim.Length = 0 Then
            TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VJ" & _
            General_Class.Get_Last_Number("pelunasan_penjualan", "no_pelunasan", 3, _
            "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VJ")
        Else
            OpenConn()
            ' The join gives one row per settled invoice, with the header fields repeated on each
            ' row, so the header is taken from the first row only.
            SQL = "Select a.no_pelunasan,a.tanggal as tglvalid,a.keterangan,c.kode_account_piutang,b.* "
            SQL &= "From pelunasan_penjualan as a inner join pelunasan_penjualan_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
            SQL &= "inner join customers as c on b.kode_perusahaan = c.kode_perusahaan and "
            SQL &= "b.kode_kategori = c.kode_kategori and b.kode_customer = c.kode_customer "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            Using Rs1 As SqlDataReader = Open(SQL, False)
                ' With no rows, the form is cleared and the handler returns early, closing the
                ' connection itself because the later CloseConn is skipped.
                If Rs1.Read Then
                    TglVal.Value = Rs1.Item("tglvalid")
                    TxtKeterangan.Text = Rs1.Item("keterangan")
                    ' Assigning TglVal above can raise TglVal_ValueChanged, which overwrites this
                    ' box with a newly generated number, so the saved number is written back after
                    ' it.
                    TxtNoVal.Text = Rs1.Item("no_pelunasan")
                    LFaktur.Items.Clear()
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                    Lv = LFaktur.Items.Add(Rs1.Item("no_faktur_jual"))
                    Lv.SubItems.Add(Format(Rs1.Item("tgl_faktur_jual"), "yyyy-MM-dd"))
                    ' Name, category, customer code and receivable account are packed into one
                    ' column, separated by " | "; only the account is passed through CekNULL.
                    Lv.SubItems.Add(Rs1.Item("nama") & " | " & Rs1.Item("kode_kategori") & " | " & Rs1.Item("kode_customer") & " | " & General_Class.CekNULL(Rs1.Item("kode_account_piutang")))
                    Lv.SubItems.Add(Format(Rs1.Item("total"), "N0"))
                    Lv.SubItems.Add(Format(Rs1.Item("pdiskon"), "N0"))
                    Lv.SubItems.Add(Format(Rs1.Item("ndiskon"), "N0"))
                    Lv.SubItems.Add(Format(Rs1.Item("disc_nominal"), "N0"))
                    Lv.SubItems.Add(Format(Rs1.Item("sisa"), "N0"))
                    Lv.SubItems.Add(Format(Rs1.Item("bayar"), "N0"))
                    Lv.SubItems.Add(Rs1.Item("flag_ppn"))
                    ' Repeats the first row's mapping for every further row, so any column change
                    ' has to be made in both places.
                    Do While Rs1.Read
                        Lv = LFaktur.Items.Add(Rs1.Item("no_faktur_jual"))
                        Lv.SubItems.Add(Format(Rs1.Item("tgl_faktur_jual"), "yyyy-MM-dd"))
                        Lv.SubItems.Add(Rs1.Item("nama") & " | " & Rs1.Item("kode_kategori") & " | " & Rs1.Item("kode_customer") & " | " & General_Class.CekNULL(Rs1.Item("kode_account_piutang")))
                        Lv.SubItems.Add(Format(Rs1.Item("total"), "N0"))
                        Lv.SubItems.Add(Format(Rs1.Item("pdiskon"), "N0"))
                        Lv.SubItems.Add(Format(Rs1.Item("ndiskon"), "N0"))
                        Lv.SubItems.Add(Format(Rs1.Item("disc_nominal"), "N0"))
                        Lv.SubItems.Add(Format(Rs1.Item("sisa"), "N0"))
                        Lv.SubItems.Add(Format(Rs1.Item("bayar"), "N0"))
                        Lv.SubItems.Add(Rs1.Item("flag_ppn"))
                    Loop
                Else
                    MessageBox.Show("No pelunasan tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Kosong()
                    TxtKeterangan.Focus()
                    CloseConn()
                    Exit Sub
                End If
            End Using

            'baca bayar
            SQL = "Select b.*,c.kode_account "
            SQL &= "From pelunasan_penjualan as a inner join pelunasan_penjualan_bayar as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
            SQL &= "inner join cara_bayar as c on b.kode_perusahaan = c.kode_perusahaan and "
            SQL &= "b.cara_Bayar = c.cara_bayar "
            SQL &= "where b.kode_perusahaan = '" & KodePerusahaan & "' and b.no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            Using Rs2 As SqlDataReader = Open(SQL, False)
                If Rs2.Read Then
                    LPembayaran.Items.Clear()
                    ' The first column holds "cara_Bayar | kode_account | persen_charge", the same
                    ' layout that the charge handlers split on "|", taking the percent from index
                    ' 2.
                    Lv = LPembayaran.Items.Add(Rs2.Item("cara_Bayar") & " | " & Rs2.Item("kode_account") & " | " & Format(Rs2.Item("persen_charge"), "N2"))
                    Lv.SubItems.Add(Format(Rs2.Item("tanggal"), "yyyy-MM-dd"))
                    Lv.SubItems.Add(Format(Rs2.Item("total"), "N0"))
                    Lv.SubItems.Add(Rs2.Item("keterangan"))
                    Lv.SubItems.Add(Format(Rs2.Item("charge"), "N2"))
                    Do While Rs2.Read
                        Lv = LPembayaran.Items.Add(Rs2.Item("cara_Bayar") & " | " & Rs2.Item("kode_account") & " | " & Format(Rs2.Item("persen_charge"), "N2"))
                        Lv.SubItems.Add(Format(Rs2.Item("tanggal"), "yyyy-MM-dd"))
                        Lv.SubItems.Add(Format(Rs2.Item("total"), "N0"))
                        Lv.SubItems.Add(Rs2.Item("keterangan"))
                        Lv.SubItems.Add(Format(Rs2.Item("charge"), "N2"))
                    Loop
                End If
            End Using
            CloseConn()
            HitungAll()
        End If
    End Sub

    Private Sub TglVal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglVal.ValueChanged
        ' Any date change replaces the box with a freshly generated number for that date, whatever
        ' number was shown before.
        TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VJ" & _
           General_Class.Get_Last_Number("pelunasan_penjualan", "no_pelunasan", 3, _
           "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VJ")
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim jawab As String
        jawab = MessageBox.Show("Anda yakin akan hapus data pelunasan ini . . ! !", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Only a No answer stops the delete.
        If jawab = vbNo Then Exit Sub

        OpenConn()
        ' The server date replaces the local date when the query returns a row.
        Dim tgl As DateTime = Now.Date
        Using QRead As SqlDataReader = Open("select getdate() as tglserver", False)
            If QRead.Read Then
                tgl = QRead.Item("tglserver")
            End If
        End Using
        CloseConn()
        Try
            ' Every statement up to the commit runs on Cmd's transaction. If any of them throws,
            ' the handler goes to Catch, and CloseTrans runs without a commit.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction()
            '===========================================================================
            SQL = "Select * From pelunasan_penjualan_Details "
            SQL &= "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            Using DS As DataSet = BindingTrans(SQL, False)
                Dim DT As DataTable = DS.Tables("MyTable")
                If DT.Rows.Count <> 0 Then

                    For j As Integer = 0 To DT.Rows.Count - 1
                        ' Characters 7 and 8 of the document number hold its type code, for
                        ' example "xxxxxxRJ001" gives "RJ". Returns get flag_pakai reset, and
                        ' every other number is treated as a sales invoice and gets flag_lunas
                        ' reset.
                        If Mid(DT.Rows(j).Item("no_faktur_jual"), 7, 2) <> "RJ" Then
                            SQL = "Update Penjualan set flag_lunas = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL &= "no_faktur = '" & SqlText(DT.Rows(j).Item("no_faktur_jual")) & "'"
                            ExecuteTrans(SQL, False, -1, "")
                        Else
                            SQL = "Update Retur_Penjualan set flag_pakai = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL &= "no_retur_jual = '" & SqlText(DT.Rows(j).Item("no_faktur_jual")) & "'"
                            ExecuteTrans(SQL, False, -1, "")
                        End If
                    Next
                End If
                DT = Nothing
            End Using

            'Hapus pelunasan detail
            SQL = "Delete From pelunasan_penjualan_Details "
            ' Child rows are removed before the header row they reference.
            SQL &= "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            'Hapus pelunasan bayar
            SQL = "Delete From pelunasan_penjualan_Bayar "
            SQL &= "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            'Hapus pelunasan
            SQL = "Delete From pelunasan_penjualan "
            SQL &= "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' Looks up the settlement's journal voucher by ref_no, and only the first matching
            ' voucher code is kept.
            SQL = "Select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            KodeVoucher = ""
            Using Rjr As SqlDataReader = OpenTrans(SQL, False)
                If Rjr.Read Then
                    KodeVoucher = Rjr.Item("kode_voucher")
                End If
            End Using

            'hapus detail jurnal
            SQL = "Delete From Detail_Jurnal "
            SQL &= "Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")
            'kurangi saldo nya
            For a As Integer = 0 To LFaktur.Items.Count - 1
                SQL = "delete b "
                SQL &= "from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL &= "a.kode_voucher = b.kode_voucher "
                SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.ref_no = '" & SqlText(LFaktur.Items(a).Text) & "' and "
                SQL &= "b.flag_bayar = 'Y'"
                ExecuteTrans(SQL, False, -1, "")
            Next

            'hapus jurnal
            SQL = "Delete From Jurnal "
            ' The journal header goes last, after its detail lines.
            SQL &= "Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")
            '===========================================================================
            Cmd.Transaction.Commit()
            CloseTrans()
        Catch ex As Exception
            CloseTrans()
            ' The failure is logged with the sender's text and also shown to the user.
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
        ' The form is cleared whether the delete committed or failed.
        Kosong()
        TxtKeterangan.Focus()
    End Sub

    Private Shared Function SqlText(ByVal value As Object) As String
        ' Accepts Object so DataRow values can be passed straight in, and doubles single quotes so
        ' the value can sit inside a quoted SQL literal.
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reverses adding a payment: the focused row's method, date, amount and note go back into the
    ''' input fields, the row is removed, and totals are recomputed. SubItems 1 to 3 match the date,
    ''' total and note columns written when the payment was loaded.
    ''' </summary>
    Private Sub LPembayaran_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LPembayaran.DoubleClick
        If LPembayaran.Items.Count = 0 Then Exit Sub
        CmbCB.Text = LPembayaran.FocusedItem.Text
        TglBayar.Value = LPembayaran.FocusedItem.SubItems(1).Text
        TxtJumlah.Text = ChangeDotToNothing(LPembayaran.FocusedItem.SubItems(2).Text.ToUpper)
        TxtKet.Text = LPembayaran.FocusedItem.SubItems(3).Text
        LPembayaran.FocusedItem.Remove()
        HitungAll()
        CmbCB.Focus()
    End Sub

    Private Sub TxtKeterangan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKeterangan.KeyPress
        ' Enter moves on to the invoice-number box.
        If e.KeyChar = ChrW(13) Then TxtNoFaktur.Focus()
    End Sub

    Private Sub TxtJumlah_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtJumlah.TextChanged
        ' An empty or zero amount clears the charge before the payment method is even checked.
        If TxtJumlah.Text.Trim.Length = 0 Or Val(TxtJumlah.Text) = 0 Then
            TxtCharge.Text = 0
            Exit Sub
        End If

        If CmbCB.SelectedIndex = -1 Then Exit Sub

        xSplit = CmbCB.Text.Split("|")
        ' The charge is the amount times the method's percent over 100, where the percent is the
        ' third "|" field of CmbCB. For example, 200000 at 2.5 percent gives 5000. Unlike the
        ' selection handler, this result is not formatted.
        TxtCharge.Text = Val(TxtJumlah.Text) * ChangeCommaToDot1(xSplit(2).Trim) / 100
    End Sub

    Private Sub TxtNoFakCari_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFakCari.KeyPress
        If e.KeyChar = ChrW(13) Then TxtKet.Focus()
    End Sub

    Private Sub TxtNoFakCari_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNoFakCari.Leave
        ' Finds which settlement contains the typed invoice number and loads the first match.
        If TxtNoFakCari.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()

        SQL = "Select no_pelunasan from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL &= "and no_faktur_jual = '" & TxtNoFakCari.Text.Replace("'", "''") & "'"

        Using R As SqlDataReader = Open(SQL, False)
            If R.Read Then
                TxtNoVal.Text = R.Item("no_pelunasan")
                ' Reuses the number-box handler to load everything; that handler does not read its
                ' sender or event arguments.
                TxtNoVal_Leave(Nothing, Nothing)
            Else
                MessageBox.Show("No faktur tidak ditemukan pelunasannya . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNoFakCari.Text = ""
                TxtNoFakCari.Focus()
            End If
        End Using
        CloseConn()
    End Sub

    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.SelectedIndex = -1 Then Exit Sub

        xSplit = CmbCB.Text.Split("|")
        ' Same charge formula as TxtJumlah_TextChanged, but formatted to two decimals, so picking
        ' a method after typing an amount also refreshes the charge.
        TxtCharge.Text = Format(Val(TxtJumlah.Text) * ChangeCommaToDot1(xSplit(2).Trim) / 100, "N2")
    End Sub

End Class
