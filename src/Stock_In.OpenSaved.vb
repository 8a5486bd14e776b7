' Loads a saved stock-in invoice into the form, lets a listed item line be pulled back out for
' editing, and prints the invoice through a Crystal report. Leaving the invoice-number box either
' generates a new number when it is blank or runs a single joined query that fills the header
' fields and the item list. A found invoice switches the save button to update mode and enables
' delete and print. Item rows keep a fixed column order that the double-click handler reads back
' by index.
Imports System.Data.SqlClient

Partial Public Class Stock_In
    Inherits System.Windows.Forms.Form

    Private Sub Cetak_Faktur()
        ' A matching invoice header for the current company must exist, or the method returns
        ' without showing anything.
        SQL = "select top 1 no_faktur from Stock_In where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "no_faktur = '" & Replace(Me.TxtNoFaktur.Text, "'", "''") & "'"
        Using Rs = BindingTrans(SQL, False)
            If Rs.Tables("MyTable").Rows.Count = 0 Then
                Exit Sub
            End If

            Dim Report As New Stock_In_Faktur
            Dim CR As Print_Form = My.Forms.Print_Form
            Report.SetDataSource(Rs)
            Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

            ' The selection formula limits the report to the same company and invoice number as
            ' the existence check. Apostrophes are doubled here as they are in the SQL.
            CRSF = "{Stock_In.Kode_Perusahaan} = '" & Replace(KodePerusahaan, "'", "''") & "' and {Stock_In.No_faktur} = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Report.RecordSelectionFormula = CRSF
            Report.SummaryInfo.ReportTitle = ""
            ' The print form is the shared default instance and can be shown again, so the suffix
            ' is appended only when the caption does not already end with it.
            If Not CR.Text.EndsWith(" | Faktur Stock In") Then CR.Text &= " | Faktur Stock In"
            CR.CrystalReportViewer1.ReportSource = Report
            CR.CrystalReportViewer1.DisplayGroupTree = False
            CR.Refresh()
            CR.Show()
            CR = Nothing
        End Using
    End Sub
    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            Me.BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = ChrW(13) Then
            Me.TxtKdBarang.Focus()
        End If
    End Sub


    Public Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            ' The prefix is the invoice date as yyMMdd (6 characters) plus "SI", 8 characters in
            ' all. This matches the Left(no_faktur,8) filter handed to Get_Last_Number together
            ' with the width 3 and the company code.
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "SI" & Get_Last_Number("Stock_In", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "SI")
            Exit Sub
        End If

        OpenConn()

        ' The inner joins mean an invoice with no detail rows, or whose supplier code has no
        ' supplier record, is treated as not found. Rows are sorted by urut so the list keeps the
        ' saved line order.
        SQL = "select Stock_In.*,Stock_In_Details.*,suppliers.nama as namasupplier "
        SQL &= "from Stock_In inner join Stock_In_Details on Stock_In.kode_perusahaan = Stock_In_Details.kode_perusahaan and "
        SQL &= "Stock_In.no_faktur = Stock_In_Details.no_faktur "
        SQL &= "inner join suppliers on Stock_In.kode_perusahaan = suppliers.kode_perusahaan and "
        SQL &= "Stock_In.kode_supplier = suppliers.kode_supplier "
        SQL &= "where Stock_In.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL &= "Stock_In.no_faktur = '" & Replace(Me.TxtNoFaktur.Text, "'", "''") & "' order by urut"

        Using rs = Open(SQL, False)
            If Not rs.Read Then
                ' When nothing is found, Kosong runs and focus goes to the supplier code, so the
                ' typed number can be entered as a new invoice.
                Kosong()
                TxtKdSupplier.Focus()
            Else
                ' The header fields come from the first row. That same row is also added as the
                ' first item, since Read has already consumed it.
                TglFaktur.Value = rs!tanggal
                TxtNoFaktur.Text = rs!no_faktur
                TxtKdSupplier.Text = rs!kode_supplier
                TxtNamaSupplier.Text = rs!namasupplier
                LvItems.Items.Clear()

                ' Subitem order is owner, type, brand, category, capital code, supplier, buy
                ' price, sell price, quantity, total. LvItems_DoubleClick reads them back as
                ' indexes 1 to 10.
                With LvItems.Items.Add(rs!kode_barang)
                    .SubItems.Add(rs!kode_stock_owner)
                    .SubItems.Add(rs!kode_jenis)
                    .SubItems.Add(rs!kode_merk)
                    .SubItems.Add(rs!kode_kategori)
                    .SubItems.Add(rs!kode_modal)
                    .SubItems.Add(rs!kode_supplier)
                    .SubItems.Add(Format(rs!harga_beli, "N0"))
                    .SubItems.Add(Format(rs!harga_jual, "N0"))
                    .SubItems.Add(Format(rs!jumlah, "N0"))
                    .SubItems.Add(Format(rs!total, "N0"))
                End With

                Do While rs.Read()
                    With LvItems.Items.Add(rs!kode_barang)
                        .SubItems.Add(rs!kode_stock_owner)
                        .SubItems.Add(rs!kode_jenis)
                        .SubItems.Add(rs!kode_merk)
                        .SubItems.Add(rs!kode_kategori)
                        .SubItems.Add(rs!kode_modal)
                        .SubItems.Add(rs!kode_supplier)
                        .SubItems.Add(Format(rs!harga_beli, "N0"))
                        .SubItems.Add(Format(rs!harga_jual, "N0"))
                        .SubItems.Add(Format(rs!jumlah, "N0"))
                        .SubItems.Add(Format(rs!total, "N0"))
                    End With
                Loop

                Me.LvSupplier.Visible = False
                BtnSimpan.Text = "&Update"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = True
                BtnCetak.Enabled = True
            End If
        End Using

        CloseConn()
        ' HitungAll runs whether or not an invoice was found.
        HitungAll()
    End Sub

    Private Sub LvItems_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvItems.DoubleClick
        If LvItems.Items.Count = 0 Then Exit Sub
        ' The focused row is copied into the edit boxes and then removed from the list, so it only
        ' returns to the list if it is added again.
        TxtKdBarang.Text = LvItems.FocusedItem.Text
        TxtSO.Text = LvItems.FocusedItem.SubItems(1).Text
        TxtJenis.Text = LvItems.FocusedItem.SubItems(2).Text
        TxtMerk.Text = LvItems.FocusedItem.SubItems(3).Text
        TxtKat.Text = LvItems.FocusedItem.SubItems(4).Text
        TxtKdModal.Text = LvItems.FocusedItem.SubItems(5).Text
        TxtKdSup.Text = LvItems.FocusedItem.SubItems(6).Text
        TxtStock.Text = ""
        TxtHBeli.Text = LvItems.FocusedItem.SubItems(7).Text
        TxtHJual.Text = LvItems.FocusedItem.SubItems(8).Text
        ' The quantity was shown with N0 grouping, so it goes through ChangeDotToNothing before it
        ' is placed back in the edit box.
        TxtJlh.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(9).Text)
        TxtTotal.Text = LvItems.FocusedItem.SubItems(10).Text
        LvItems.FocusedItem.Remove()
        LvBarang.Visible = False
        TxtKdBarang.Focus()
        HitungAll()
    End Sub
End Class
