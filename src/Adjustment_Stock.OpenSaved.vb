' Loads a saved stock adjustment back into the form and prints its invoice report. When the code
' box loses focus, an empty code is first filled with a new date-based number. The header and
' detail rows for that code and the current company are then read in detail order and split
' between the incoming and outgoing lists, while a hidden list keeps each row's raw quantity and
' direction. A found record switches the form to update mode, and a missing one resets it.
' Printing checks that the adjustment exists before handing a Crystal report, filtered to that
' code, to the shared print window.
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class Adjustment_Stock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the report only when a saved header row exists for this company and code.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal Nomor_Faktur As String)
        'VIEW REPORT
        SQL = "select top 1 kode_adjustment from adjustment where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_adjustment = '" & Replace(Nomor_Faktur, "'", "''") & "'"
        Using Ds_Report As DataSet = BindingTrans(SQL, False)
            ' A nonzero row count converts to True, so an unknown code skips the report without
            ' any message.
            If Ds_Report.Tables("MyTable").Rows.Count Then
                Dim rptDoc As New Adjustment_Stock_Faktur
                Dim CRV As Print_Form = Print_Form
                With rptDoc
                    .SetDataSource(Ds_Report)
                    .SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    'menghilangkan judul header
                    CRSF = "{Adjustment.Kode_Perusahaan} = '" & KodePerusahaan & _
                        "' and {Adjustment.Kode_Adjustment} = '" & Nomor_Faktur & "'"
                    ' The record selection formula, not the dataset query, limits the report to
                    ' this company and adjustment code.
                    .RecordSelectionFormula = CRSF
                    .SummaryInfo.ReportTitle = ""
                    ' Print_Form is the shared default instance, so this check stops repeated
                    ' prints from appending the title suffix again.
                    If Not CRV.Text.EndsWith(" | Faktur Adjustment") Then CRV.Text = CRV.Text & " | Faktur Adjustment"
                    CRV.CrystalReportViewer1.ReportSource = rptDoc
                    CRV.CrystalReportViewer1.DisplayGroupTree = False
                    CRV.Refresh()
                    CRV.Show()
                    CRV = Nothing
                End With
            End If
        End Using
    End Sub
    Private Sub TxtKdAdjust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdAdjust.Leave
        If TxtKdAdjust.Text.Trim.Length = 0 Then
            ' A new code is six date digits plus ADJ, nine characters in all. It is followed by
            ' the number Get_Last_Number returns for codes in this company that share that
            ' nine-character prefix through Left(kode_adjustment,9).
            TxtKdAdjust.Text = Format(TglAdjust.Value, "yyMMdd") & "ADJ" & _
                            General_Class.Get_Last_Number("adjustment", "kode_adjustment", 3, _
                            "Kode_perusahaan", KodePerusahaan, "And", _
                            "Left(kode_adjustment,9)", Format(TglAdjust.Value, "yyMMdd") & "ADJ")
        End If

        ' Both visible lists are emptied before reloading, so rows from a previously loaded code
        ' are not mixed in.
        LMasuk.Items.Clear()
        LKeluar.Items.Clear()
        OpenConn()
        SQL = "SELECT dbo.Adjustment.Kode_Adjustment, dbo.Adjustment.Tanggal, dbo.Adjustment.Keterangan, "
        SQL = SQL & "dbo.Adjustment.UserID, dbo.Adjustment_Details.Kode_Stock_Owner, dbo.Adjustment_Details.Kode_Jenis, "
        SQL = SQL & "dbo.Adjustment_Details.Kode_Merk, dbo.Adjustment_Details.Kode_Kategori, "
        SQL = SQL & "dbo.Adjustment_Details.Kode_Barang, dbo.Adjustment_Details.Kode_Modal, dbo.Adjustment_Details.Kode_Supplier, "
        SQL = SQL & "dbo.Adjustment_Details.Jumlah, dbo.Adjustment_Details.Harga_Beli, dbo.Adjustment_Details.Harga_Jual, "
        SQL = SQL & "dbo.Adjustment_Details.Pembeda, dbo.Adjustment_Details.NF_Pembelian, dbo.Adjustment_Details.Tgl_Beli "
        SQL = SQL & "FROM dbo.Adjustment INNER JOIN "
        ' Because of the inner join, a header that has no detail rows returns nothing, and the
        ' form is reset as if the code were new.
        SQL = SQL & "dbo.Adjustment_Details ON dbo.Adjustment.Kode_Perusahaan = dbo.Adjustment_Details.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Adjustment.Kode_Adjustment = dbo.Adjustment_Details.Kode_Adjustment "
        SQL = SQL & "WHERE dbo.Adjustment.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "dbo.Adjustment.Kode_Adjustment = '" & Replace(TxtKdAdjust.Text, "'", "''") & "' "
        ' Ordering by Urut restores the detail rows in their saved sequence.
        SQL = SQL & "ORDER BY dbo.Adjustment_Details.Urut"
        Using dr As SqlDataReader = Open(SQL, False)
            ' The first row also fills the description. Its detail line is handled the same way as
            ' each later row in the loop below.
            If dr.Read Then

                TxtKet.Text = dr("keterangan")
                ' The item text joins the seven key codes with pipes, giving a composite key for
                ' each detail line. LDummy also keeps the raw quantity and the direction flag.
                LV = LDummy.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & _
                            "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & _
                            dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                LV.SubItems.Add(dr("kode_barang"))
                LV.SubItems.Add(dr("jumlah"))
                LV.SubItems.Add(dr("pembeda"))
                If dr("pembeda") = "I" Then
                    LV = LMasuk.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & _
                            "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & _
                            dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                    LV.SubItems.Add(dr("kode_barang"))
                    LV.SubItems.Add("0")
                    LV.SubItems.Add(Format(dr("harga_beli"), "N0"))
                    LV.SubItems.Add(Format(dr("harga_jual"), "N0"))
                    LV.SubItems.Add(Format(dr("jumlah"), "N0"))
                    ' The line value is purchase price times quantity: 1500 by 4 gives 6000, shown
                    ' with N0 digit grouping and no decimals.
                    LV.SubItems.Add(Format(dr("harga_beli") * dr("jumlah"), "N0"))
                    ' A null purchase date adds an empty column, so the column count stays the
                    ' same for every row.
                    If IsDBNull(dr("tgl_beli")) Then
                        LV.SubItems.Add("")
                    Else
                        LV.SubItems.Add(Format(dr("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                    End If
                Else
                    LV = LKeluar.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & _
                            "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & _
                            dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                    LV.SubItems.Add(dr("kode_barang"))
                    LV.SubItems.Add("0")
                    LV.SubItems.Add(Format(dr("harga_beli"), "N0"))
                    LV.SubItems.Add(Format(dr("harga_jual"), "N0"))
                    LV.SubItems.Add(Format(dr("jumlah"), "N0"))
                    LV.SubItems.Add(Format(dr("harga_beli") * dr("jumlah"), "N0"))
                    ' Outgoing rows carry the purchase invoice number before the date, so their
                    ' date sits one column further right than in the incoming list.
                    LV.SubItems.Add(dr("nf_pembelian"))
                    If IsDBNull(dr("tgl_beli")) Then
                        LV.SubItems.Add("")
                    Else
                        LV.SubItems.Add(Format(dr("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                    End If
                End If
                Do While dr.Read
                    LV = LDummy.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & _
                            "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & _
                            dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                    LV.SubItems.Add(dr("kode_barang"))
                    LV.SubItems.Add(dr("jumlah"))
                    LV.SubItems.Add(dr("pembeda"))
                    If dr("pembeda") = "I" Then
                        LV = LMasuk.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & _
                                "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & _
                                dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                        LV.SubItems.Add(dr("kode_barang"))
                        LV.SubItems.Add("0")
                        LV.SubItems.Add(Format(dr("harga_beli"), "N0"))
                        LV.SubItems.Add(Format(dr("harga_jual"), "N0"))
                        LV.SubItems.Add(Format(dr("jumlah"), "N0"))
                        LV.SubItems.Add(Format(dr("harga_beli") * dr("jumlah"), "N0"))
                        If IsDBNull(dr("tgl_beli")) Then
                            LV.SubItems.Add("")
                        Else
                            LV.SubItems.Add(Format(dr("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                        End If
                    Else
                        LV = LKeluar.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & _
                                "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & _
                                dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                        LV.SubItems.Add(dr("kode_barang"))
                        LV.SubItems.Add("0")
                        LV.SubItems.Add(Format(dr("harga_beli"), "N0"))
                        LV.SubItems.Add(Format(dr("harga_jual"), "N0"))
                        LV.SubItems.Add(Format(dr("jumlah"), "N0"))
                        LV.SubItems.Add(Format(dr("harga_beli") * dr("jumlah"), "N0"))
                        LV.SubItems.Add(dr("nf_pembelian"))
                        If IsDBNull(dr("tgl_beli")) Then
                            LV.SubItems.Add("")
                        Else
                            LV.SubItems.Add(Format(dr("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                        End If
                    End If
                Loop
                ' A loaded record turns save into update, with Alt+U as its access key, and
                ' enables delete and print.
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
                BtnCetak.Enabled = True
            Else
                ' Kosong runs when no joined row is found for the code.
                Call Kosong()
            End If
        End Using

        ' HitungAll runs after the lists are rebuilt, whether or not a record was found. The
        ' connection opened before the query is closed only afterwards.
        HitungAll()
        CloseConn()
    End Sub
End Class
