' Loads the invoices planned under a payment-plan code into the LFaktur list when the code box
' loses focus, and prints that plan on demand. The Leave handler reads plan rows joined with their
' suppliers and skips invoices already paid or returns already used. It adds one list row per
' remaining invoice, then calls HitungAll before closing the shared connection. The print handler
' also wraps Cetak in OpenConn and CloseConn, then calls Kosong and moves focus.
Partial Public Class Pelunasan_Pembelian
    Inherits System.Windows.Forms.Form

    Private Sub TxtKodePP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKodePP.Leave
        ' A blank code leaves the current list as it is; any other code clears it and rebuilds it.
        If TxtKodePP.Text.Trim.Length = 0 Then Exit Sub
        LFaktur.Items.Clear()
        OpenConn()
        SQL = "select a.no_faktur,a.tgl_faktur,b.nama,a.kode_supplier,b.kode_account_hutang,a.nilai_faktur,a.persen_diskon,a.nilai_persen_diskon, "
        SQL += "a.nominal_diskon,a.ppn, "
        ' Each ISNULL falls back to '' so that an invoice with no Purchase or Retur_Pembelian row
        ' gets an empty flag and is kept rather than skipped.
        SQL += "ISNULL(("
        SQL += "Select GTotal From Purchase where kode_perusahaan = a.kode_perusahaan and no_faktur = a.no_faktur"
        SQL += "),'') AS GTotal, "
        SQL += "ISNULL(("
        SQL += "Select Lunas From Purchase where kode_perusahaan = a.kode_perusahaan and no_faktur = a.no_faktur"
        SQL += "),'') AS Lunas, "
        SQL += "ISNULL(("
        SQL += "Select Flag_Pakai From Retur_Pembelian where kode_perusahaan = a.kode_perusahaan and no_retur_beli = a.no_faktur"
        SQL += "),'') AS Pakai "
        SQL += "from pelunasan_pembelian_rencana as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.kode_supplier = b.kode_supplier "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_pp = '" & TxtKodePP.Text.Replace("'", "''") & "'"
        Using MyData As DataSet = Binding(SQL, False)
            With MyData.Tables("MyTable")
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Item("lunas") = "Y" Then Continue For
                    If .Rows(i).Item("pakai") = "Y" Then Continue For
                    Lv = LFaktur.Items.Add(.Rows(i).Item("no_faktur"))
                    Lv.SubItems.Add(Format(.Rows(i).Item("tgl_faktur"), "yyyy-MM-dd"))
                    Lv.SubItems.Add(.Rows(i).Item("nama") & " | " & .Rows(i).Item("kode_supplier") & " | " & .Rows(i).Item("kode_account_hutang"))
                    Lv.SubItems.Add(Format(.Rows(i).Item("GTotal"), "N0"))
                    Lv.SubItems.Add(Format(.Rows(i).Item("persen_diskon"), "N0"))
                    Lv.SubItems.Add(Format(.Rows(i).Item("nilai_persen_diskon"), "N0"))
                    Lv.SubItems.Add(Format(.Rows(i).Item("nominal_diskon"), "N0"))
                    ' Purchase grand total minus the planned invoice value, so 1,000,000 - 900,000
                    ' shows 100,000.
                    Lv.SubItems.Add(Format(.Rows(i).Item("GTotal") - .Rows(i).Item("nilai_faktur"), "N0"))
                    Lv.SubItems.Add(Format(.Rows(i).Item("nilai_faktur"), "N0"))
                    If .Rows(i).Item("ppn") <> 0 Then
                        Lv.SubItems.Add("Y")
                    Else
                        Lv.SubItems.Add("T")
                    End If
                Next
            End With
        End Using
        ' Called after the list is rebuilt and while the connection is still open.
        HitungAll()
        CloseConn()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        OpenConn()
        Cetak(TxtKodePP.Text)
        CloseConn()
        Kosong()
        TxtKeterangan.Focus()
        Print_Form.Focus()
    End Sub

End Class
