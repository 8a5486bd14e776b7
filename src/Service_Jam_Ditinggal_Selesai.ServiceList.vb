Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the item most recently added by Tampil_Data; each loop pass overwrites it.
    ''' </summary>
    Dim Lv As ListViewItem
    ''' <summary>
    ''' Rebuilds the list from service_jam rows of type '3' at step 1 or 2 that are not cancelled,
    ''' belong to the current company and stock owner, and are ordered by date then invoice number.
    ''' </summary>
    Private Sub Tampil_Data(ByVal Nama As String)
        LvService.Items.Clear()

        SQL = "Select a.no_faktur,a.tanggal,a.kode_kategori,a.kode_customer,b.nama,a.grand_total,a.dp,a.kode_teknisi,a.keterangan,isnull(a.nota_hilang,'T') as nota_hilang "
        SQL += "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL += "a.kode_customer = b.kode_customer "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.jenis_service = '3' and a.step_ke in ('1','2') and "
        SQL += "a.batal is null and a.kode_stock_owner = '" & xKodeSO & "' "
        If Nama <> "" Then
            ' Doubling quotes keeps a name like O'Neil inside the SQL literal; the wildcards on
            ' both sides match the text anywhere in the name.
            SQL += "and b.nama like '%" & Nama.Replace("'", "''") & "%' "
        End If
        SQL += "order by a.tanggal,a.no_faktur"

        Using Dt As DataSet = Binding(SQL, False)
            With Dt.Tables("MyTable")
                For I As Integer = 0 To .Rows.Count - 1
                    ' A row with a nonzero dp is listed only if at least one payment detail exists
                    ' for its invoice; otherwise Continue For skips it, and leaving the Using
                    ' disposes Xdt. Rows with dp = 0 are always listed.
                    If .Rows(I)!dp <> 0 Then
                        SQL = "Select bayar from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur_jual = '" & .Rows(I)!no_faktur.ToString().Replace("'", "''") & "'"
                        Using Xdt As DataSet = Binding(SQL, False)
                            With Xdt.Tables("MyTable")
                                If .Rows.Count = 0 Then
                                    Continue For
                                End If
                            End With
                        End Using
                    End If
                    Lv = LvService.Items.Add(.Rows(I).Item("no_faktur"))
                    Lv.SubItems.Add(Format(.Rows(I)!tanggal, "dd MMM yyyy"))
                    Lv.SubItems.Add(.Rows(I)!nama & " | " & .Rows(I)!kode_customer)
                    ' N0 adds group separators and drops decimals, so 1500000.5 shows as 1,500,001
                    ' in an en-US culture.
                    Lv.SubItems.Add(Format(.Rows(I).Item("grand_total"), "N0"))
                    Lv.SubItems.Add(.Rows(I).Item("kode_teknisi"))
                    Lv.SubItems.Add(.Rows(I).Item("keterangan"))
                    ' Null values arrive as 'T' because of the isnull in the query.
                    Lv.SubItems.Add(.Rows(I).Item("nota_hilang"))
                Next
            End With
        End Using
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        ' Chr(13) is the Enter key, which moves focus from the invoice box to the tab control.
        If e.KeyChar = Chr(13) Then
            TabControl1.Focus()
        End If
    End Sub

    Private Sub LvService_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvService.DoubleClick
        ' Stops here when the list is empty, before FocusedItem is read.
        If LvService.Items.Count = 0 Then Exit Sub
        TxtNoFaktur.Text = LvService.FocusedItem.Text
        ' Runs the invoice box's Leave handler directly with Nothing for both arguments, loading
        ' the invoice that was double-clicked.
        Call TxtNoFaktur_Leave(Nothing, Nothing)
    End Sub
End Class
