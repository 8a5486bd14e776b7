''' <summary>
''' Lists the company's barang records whose otorisasi is 'T', lets the user tick rows and set them
''' to 'Y', prints them, or opens one in the Master_Barang form for editing. Kosong fills Lv1 with
''' one row per record; the other handlers read keys back from fixed column positions, so column 0
''' and subitems 1–4, 11 and 12 must keep their order. Data access goes through shared
''' OpenConn/CloseConn and OpenConnTrans/CloseTrans helpers that use the shared SQL, Cn and Cmd, so
''' each pair must wrap its queries.
''' </summary>
Public Class Master_Barang_Otorisasi
    ''' <summary>
    ''' Reused by Kosong as the row currently being filled.
    ''' </summary>
    Dim Lv As ListViewItem
    Private Sub Master_Barang_Otorisasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        Lv1.Focus()
    End Sub

    Private Function SqlStr(ByVal Value As String) As String
        ' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
        ' becomes O''Neil.
        Return Replace(Value, "'", "''")
    End Function

    Private Sub Kosong()

        ' Fifteen columns are sized, matching the item text plus the fourteen subitems added for
        ' each record.
        Lv1.Columns(0).Width = 80
        Lv1.Columns(1).Width = 70
        Lv1.Columns(2).Width = 120
        Lv1.Columns(3).Width = 120
        Lv1.Columns(4).Width = 200
        Lv1.Columns(5).Width = 80
        Lv1.Columns(6).Width = 50
        Lv1.Columns(7).Width = 160
        Lv1.Columns(8).Width = 80
        Lv1.Columns(9).Width = 70
        Lv1.Columns(10).Width = 70
        Lv1.Columns(11).Width = 70
        Lv1.Columns(12).Width = 80
        Lv1.Columns(13).Width = 70
        Lv1.Columns(14).Width = 50

        Call OpenConn()
        Lv1.Items.Clear()
        ' Only records of the current KodePerusahaan that are still 'T' are listed, sorted by the
        ' same key columns that BtnOto_Click later matches on.
        SQL = "Select * from barang where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and otorisasi = 'T'"
        SQL += "order by kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier"

        Using MyReader As SqlClient.SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                Lv = Lv1.Items.Add(MyReader!kode_stock_owner)
                Lv.SubItems.Add(MyReader!kode_jenis)
                Lv.SubItems.Add(MyReader!kode_merk)
                Lv.SubItems.Add(MyReader!kode_kategori)
                Lv.SubItems.Add(MyReader!kode_barang)
                ' N0 shows whole numbers with group separators and N2 keeps two decimals, so a
                ' value of 12500 shows as 12,500 under a culture that groups with commas.
                Lv.SubItems.Add(Format(MyReader!harga_beli_awal, "N0"))
                Lv.SubItems.Add(Format(MyReader!ppn, "N2"))
                ' The four discounts share one column, joined by " | ", e.g. "10.00 | 5.00 | 0.00
                ' | 0.00".
                Lv.SubItems.Add(Format(MyReader!disc1, "N2") & " | " & Format(MyReader!disc2, "N2") & " | " & Format(MyReader!disc3, "N2") & " | " & Format(MyReader!disc4, "N2"))
                Lv.SubItems.Add(Format(MyReader!harga_beli_bersih, "N0"))
                Lv.SubItems.Add(Format(MyReader!harga_beli_ppn, "N0"))
                Lv.SubItems.Add(Format(MyReader!harga_beli, "N0"))
                ' kode_modal lands at subitem 11 and kode_supplier at subitem 12; the update and
                ' edit handlers read those indexes.
                Lv.SubItems.Add(MyReader!kode_modal)
                Lv.SubItems.Add(MyReader!kode_supplier)
                Lv.SubItems.Add(Format(MyReader!harga_jual, "N0"))
                Lv.SubItems.Add(MyReader!garansi)
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        ' Every row's check mark is set to the state of ChkAll.
        If Lv1.Items.Count = 0 Then Exit Sub
        For n As Integer = 0 To Lv1.Items.Count - 1
            If ChkAll.Checked = True Then
                Lv1.Items.Item(n).Checked = True
            Else
                Lv1.Items.Item(n).Checked = False
            End If
        Next
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        Lv1.Focus()
    End Sub

    Private Sub BtnOto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOto.Click
        Dim xChk As String = ""
        ' Builds one character per row, '1' when ticked; three rows with only the second ticked
        ' give "010".
        For n As Integer = 0 To Lv1.Items.Count - 1
            If Lv1.Items.Item(n).Checked = True Then
                xChk = xChk & "1"
            Else
                xChk = xChk & "0"
            End If
        Next
        '' Jika tidak ada yg dicek
        If InStr(xChk, "1", CompareMethod.Text) = 0 Then
            MessageBox.Show("Data item yang diotorisasi belum dicetang . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Lv1.Focus()
            Exit Sub
        End If
        '' Konf otorisasi
        Dim Xfinal As String = MessageBox.Show("Anda yakin akan otorisasi data ini ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' A No answer stops here, before any connection is opened.
        If Xfinal = vbNo Then Exit Sub
        Try
            Call OpenConnTrans()
            ' All updates share one transaction, so they are applied together only when Commit is
            ' reached.
            Cmd.Transaction = Cn.BeginTransaction
            For v As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items.Item(v).Checked = True Then
                    SQL = "Update Barang set otorisasi = 'Y' "
                    ' The row is matched on the company plus seven key columns taken from the
                    ' list, so the list must still show the values it was loaded with.
                    SQL = SQL & "where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and kode_stock_owner = '" & SqlStr(Lv1.Items.Item(v).Text) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlStr(Lv1.Items.Item(v).SubItems(1).Text) & "' and kode_merk = '" & SqlStr(Lv1.Items.Item(v).SubItems(2).Text) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlStr(Lv1.Items.Item(v).SubItems(3).Text) & "' and kode_barang = '" & SqlStr(Lv1.Items.Item(v).SubItems(4).Text) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlStr(Lv1.Items.Item(v).SubItems(11).Text) & "' and kode_supplier = '" & SqlStr(Lv1.Items.Item(v).SubItems(12).Text) & "'"
                    Call ExecuteTrans(SQL, False, -1, "")
                End If
            Next
            ' After Commit the list is reloaded, so the updated rows drop out because they are no
            ' longer 'T'.
            Cmd.Transaction.Commit()
            Call CloseTrans()
            Call Kosong()
            Lv1.Focus()
        Catch ex As Exception
            ' Any exception skips Commit; the connection is closed, and the error is logged with
            ' the sender's text and shown.
            Call CloseTrans()
            Call WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Dim xybar As String = ""
        Dim xJdl As String = "Daftar Barang Belum Otorisasi"
        Call OpenConn()
        ' This query only tests whether any unauthorised row exists; the report itself is filtered
        ' by the selection formula.
        SQL = "Select top 1 kode_barang From barang where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and otorisasi = 'T'"
        ' The formula uses Crystal Reports field syntax and repeats the same company and 'T'
        ' filter for the report.
        xybar = "{Barang.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Barang.otorisasi} = 'T'"

        Using MyDs As DataSet = Binding(SQL, False)
            If MyDs.Tables("MyTable").Rows.Count = 0 Then
                MessageBox.Show("Data yang belum diotorisasi tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Dim MyReport As New Master_Barang_Rpt
                With Print_Form
                    MyReport.SetDataSource(MyDs)
                    MyReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    MyReport.RecordSelectionFormula = xybar
                    MyReport.SummaryInfo.ReportTitle = xJdl
                    ' Print_Form is reused, so the suffix is added to its title only if it is not
                    ' already there.
                    If Not .Text.EndsWith(" | Daftar Barang Belum Otorisasi") Then .Text &= " | Daftar Barang Belum Otorisasi"
                    .CrystalReportViewer1.ReportSource = MyReport
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
        Call CloseConn()
    End Sub

    Private Sub EditDataBarangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDataBarangToolStripMenuItem.Click
        ' The menu needs a focused row, because every key below is read from it.
        If Lv1.Items.Count = 0 OrElse Lv1.FocusedItem Is Nothing Then Exit Sub
        With Master_Barang
            .MdiParent = Dynamic_Menu
            .Show()
            .CmbSO.Text = Lv1.FocusedItem.Text
            .CmbJenis.Text = Lv1.FocusedItem.SubItems(1).Text
            .CmbMerk.Text = Lv1.FocusedItem.SubItems(2).Text
            .CmbKat.Text = Lv1.FocusedItem.SubItems(3).Text
            .TxtKdBrg.Text = Lv1.FocusedItem.SubItems(4).Text
            .TxtKdModal.Text = Lv1.FocusedItem.SubItems(11).Text
            '' Tampil Combo
            For n As Integer = 0 To .CmbSupplier.Items.Count - 1
                ' Supplier entries hold the code before the first "|"; "S01 | Name" is matched on
                ' "S01" after trimming.
                xSplit = .CmbSupplier.Items.Item(n).ToString.Split("|")
                If xSplit(0).Trim = Lv1.FocusedItem.SubItems(12).Text Then
                    .CmbSupplier.SelectedIndex = n
                    Exit For
                End If
            Next
            ' The focused row's supplier code is passed on, which equals the matched entry when the
            ' loop exits early.
            .CekBarang(.CmbSO.Text, .CmbJenis.Text, .CmbMerk.Text, .CmbKat.Text, .TxtKdBrg.Text, .TxtKdModal.Text, Lv1.FocusedItem.SubItems(12).Text)
        End With
    End Sub
End Class
