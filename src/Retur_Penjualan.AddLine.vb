' Validates one item line on a sales-return form, checks it against the stored sales invoice, then
' appends it to the LvItems list and clears the entry boxes. ASK checks the required fields first,
' then queries the database, then looks for a duplicate row in the list, and only then adds the
' row and calls HitungALL. Any failed check shows a warning, moves focus to the relevant box and
' leaves the list unchanged. After OpenConn, every path closes the connection with CloseConn
' before leaving.
Imports System.Data.SqlClient

Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The field checks run in order and stop at the first one that fails, so only one warning
    ''' appears at a time.
    ''' </summary>
    Private Sub ASK()
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        If TxtHJual.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHJual.Focus()
            Exit Sub
        End If
        ' Val reads only the leading numeric part of the text, so "abc" gives 0 and is rejected,
        ' while "5x" gives 5 and passes.
        If TxtJlh.Text.Trim.Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If
        If TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode customer harus diisi . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdCust.Focus()
            Exit Sub
        End If
        If TxtNoFak.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur penjualan harus diisi . . ! !", "Perhatian", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFak.Focus()
            Exit Sub
        End If

        ' The item must appear in the invoice details with all six key columns matching. The
        ' invoice header must also carry the entered category and customer. Single quotes in user
        ' text are doubled so a value such as O'Neil stays inside its SQL literal.
        OpenConn()
        SQL = "select b.kode_barang "
        SQL += "from penjualan as a inner join penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_faktur = b.no_faktur "
        SQL += "where b.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & TxtSO.Text.Replace("'", "''") & "' and "
        SQL += "b.kode_jenis = '" & TxtJenis.Text.Replace("'", "''") & "' and b.kode_merk = '" & TxtMerk.Text.Replace("'", "''") & "' and "
        SQL += "b.kode_kategori = '" & TxtKat.Text.Replace("'", "''") & "' and b.kode_modal = '" & TxtKdModal.Text.Replace("'", "''") & "' and "
        SQL += "b.kode_supplier = '" & TxtKdSup.Text.Replace("'", "''") & "' and b.kode_barang = '" & TxtKdBarang.Text.Replace("'", "''") & "' and "
        SQL += "b.no_faktur = '" & TxtNoFak.Text.Replace("'", "''") & "' and a.kode_kategori = '" & TxtKategori.Text.Replace("'", "''") & "' and "
        SQL += "a.kode_customer = '" & TxtKdCust.Text.Replace("'", "''") & "'"

        Using RS As SqlDataReader = Open(SQL, False)
            ' When no row comes back, the item is not on that invoice. The reader and the
            ' connection are closed before returning.
            If Not RS.Read Then
                MessageBox.Show("Barang yang anda input tidak ada " & Chr(13) & _
                                "di dalam faktur penjualan . . ! !", "Perhatian", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                RS.Close()
                CloseConn()
                TxtKdBarang.Focus()
                Exit Sub
            End If
        End Using

        ' The invoice is refused if any row for it already exists in retur_penjualan. This allows
        ' one return per invoice, whatever the items. Lines added to the list in this session are
        ' not yet stored, so they do not trigger this check.
        SQL = "select no_faktur_jual " & _
              "from retur_penjualan " & _
              "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur_jual = '" & TxtNoFak.Text.Replace("'", "''") & "'"
        Using RS As SqlDataReader = Open(SQL, False)
            If RS.Read Then
                MessageBox.Show("Nomor faktur penjualan sudah pernah dilakukan retur.", "Perhatian", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                RS.Close()
                CloseConn()
                TxtKdBarang.Focus()
                Exit Sub
            End If
        End Using
        CloseConn()

        ' A blank discount box defaults to 0, and so does its paired box, so the row never holds
        ' empty discount columns.
        If TxtDisc1.Text.Trim.Length = 0 Then
            TxtDisc1.Text = "0" : TxtDisc11.Text = "0"
        End If
        If TxtDisc2.Text.Trim.Length = 0 Then
            TxtDisc2.Text = "0" : TxtDisc22.Text = "0"
        End If
        If TxtDisc3.Text.Trim.Length = 0 Then
            TxtDisc3.Text = "0" : TxtDisc33.Text = "0"
        End If
        If TxtDisc4.Text.Trim.Length = 0 Then
            TxtDisc4.Text = "0" : TxtDisc44.Text = "0"
        End If

        ' A row counts as a duplicate when the item code and the six key columns match. The
        ' comparison trims both sides and ignores case. SubItems(1) to SubItems(6) rely on the
        ' column order used when rows are added below.
        For I As Integer = 0 To LvItems.Items.Count - 1
            If TxtKdBarang.Text.Trim.ToUpper = LvItems.Items(I).Text.Trim.ToUpper And _
                 TxtSO.Text.Trim.ToUpper = LvItems.Items(I).SubItems(1).Text.Trim.ToUpper And _
                 TxtJenis.Text.Trim.ToUpper = LvItems.Items(I).SubItems(2).Text.Trim.ToUpper And _
                 TxtMerk.Text.Trim.ToUpper = LvItems.Items(I).SubItems(3).Text.Trim.ToUpper And _
                 TxtKat.Text.Trim.ToUpper = LvItems.Items(I).SubItems(4).Text.Trim.ToUpper And _
                 TxtKdModal.Text.Trim.ToUpper = LvItems.Items(I).SubItems(5).Text.Trim.ToUpper And _
                 TxtKdSup.Text.Trim.ToUpper = LvItems.Items(I).SubItems(6).Text.Trim.ToUpper Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next

        ' The order of these SubItems defines the column layout that the duplicate check and
        ' HitungALL read. Price is formatted with N0 after ChangeDotToNothing, and quantity is
        ' parsed with Val before formatting.
        Dim AddItems As ListViewItem = LvItems.Items.Add(TxtKdBarang.Text.ToUpper)
        AddItems.SubItems.Add(TxtSO.Text.Trim.ToUpper)
        AddItems.SubItems.Add(TxtJenis.Text.Trim.ToUpper)
        AddItems.SubItems.Add(TxtMerk.Text.Trim.ToUpper)
        AddItems.SubItems.Add(TxtKat.Text.Trim.ToUpper)
        AddItems.SubItems.Add(TxtKdModal.Text.Trim.ToUpper)
        AddItems.SubItems.Add(TxtKdSup.Text.Trim.ToUpper)
        AddItems.SubItems.Add(Format(ChangeDotToNothing(TxtHJual.Text), "N0"))
        AddItems.SubItems.Add(Format(Val(TxtJlh.Text), "N0"))
        AddItems.SubItems.Add(TxtTotal.Text)
        AddItems.SubItems.Add(TxtDisc1.Text)
        AddItems.SubItems.Add(TxtDisc11.Text)
        AddItems.SubItems.Add(TxtDisc2.Text)
        AddItems.SubItems.Add(TxtDisc22.Text)
        AddItems.SubItems.Add(TxtDisc3.Text)
        AddItems.SubItems.Add(TxtDisc33.Text)
        AddItems.SubItems.Add(TxtDisc4.Text)
        AddItems.SubItems.Add(TxtDisc44.Text)
        AddItems.SubItems.Add(Format(Val(TxtNominal.Text), "N0"))
        AddItems.SubItems.Add(TxtNFP.Text)
        ' HitungALL runs after the row exists so the recalculated totals include it.
        HitungALL()

        ' The item and discount boxes are reset. The customer and invoice boxes are kept so more
        ' items from the same invoice can be entered.
        TxtKdBarang.Text = "" : TxtSO.Text = ""
        TxtJenis.Text = "" : TxtMerk.Text = ""
        TxtKat.Text = "" : TxtKdModal.Text = ""
        TxtKdSup.Text = "" : TxtStock.Text = "0"
        TxtHJual.Text = "0" : TxtJlh.Text = "0"
        TxtTotal.Text = "0" : TxtNFP.Text = ""
        TxtDisc1.Text = "0" : TxtDisc11.Text = "0"
        TxtDisc2.Text = "0" : TxtDisc22.Text = "0"
        TxtDisc3.Text = "0" : TxtDisc33.Text = "0"
        TxtDisc4.Text = "0" : TxtDisc44.Text = "0"

        ' Yes returns focus to the item code for another entry. Otherwise focus moves to the save
        ' button.
        Dim Msg As String = MessageBox.Show("Input data item lain . . ? ?", Judul, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = MsgBoxResult.Yes Then
            TxtKdBarang.Focus()
        Else
            BtnSimpan.Focus()
        End If

    End Sub

End Class
