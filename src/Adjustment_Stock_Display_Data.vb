' Lists stock adjustments for the current company within a date range and, when one is clicked,
' shows its detail lines split into two lists with a grand total each. BtnCari_Click fills LAdjust
' from the Adjustment table. LAdjust_Click reads the clicked row's code back out of LAdjust and
' loads the matching Adjustment_details rows into LMasuk and LKeluar. Both handlers build their
' query in the shared SQL variable, read it through Open between OpenConn and CloseConn, and fill
' rows through the LV field.
Imports System.Data.SqlClient
Public Class Adjustment_Stock_Display_Data
    ''' <summary>
    ''' Holds the row currently being filled; each Items.Add replaces it and the SubItems.Add calls
    ''' after it append columns to that row.
    ''' </summary>
    Private LV As ListViewItem

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Adjustment_Stock_Display_Data_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LAdjust.Columns(0).Width = 116
        LAdjust.Columns(1).Width = 103
        LAdjust.Columns(2).Width = 274
        LAdjust.Columns(3).Width = 101
        LAdjust.Items.Clear()

        LMasuk.Columns(0).Width = 392
        LMasuk.Columns(1).Width = 122
        LMasuk.Columns(2).Width = 52
        LMasuk.Columns(3).Width = 81
        LMasuk.Columns(4).Width = 77
        LMasuk.Columns(5).Width = 102
        LMasuk.Items.Clear()

        LKeluar.Columns(0).Width = 392
        LKeluar.Columns(1).Width = 122
        LKeluar.Columns(2).Width = 52
        LKeluar.Columns(3).Width = 81
        LKeluar.Columns(4).Width = 77
        LKeluar.Columns(5).Width = 102
        LKeluar.Items.Clear()

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves focus from the first date to the second, then to the search button, so a
        ' search can be run from the keyboard.
        If e.KeyChar = vbCr Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = vbCr Then BtnCari.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A reversed range resets both dates to today instead of swapping them, and exits before
        ' any connection is opened.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If
        OpenConn()
        LAdjust.Items.Clear()
        ' The detail lists are cleared too, so they cannot keep showing an adjustment from an
        ' earlier search.
        LMasuk.Items.Clear()
        LKeluar.Items.Clear()
        SQL = "Select * From Adjustment "
        SQL = SQL & "Where Kode_Perusahaan = '" & QuoteText(KodePerusahaan) & "' and "
        ' Only the date part is written, as yyyy-MM-dd, and BETWEEN includes both ends of the
        ' range.
        SQL = SQL & "Tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '"
        SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd") & "' order by kode_adjustment"
        Using RdAdj As SqlDataReader = Open(SQL, False)
            While RdAdj.Read
                ' The first column holds kode_adjustment, which LAdjust_Click later reads back
                ' through FocusedItem.Text as its lookup key.
                LV = LAdjust.Items.Add(RdAdj.Item("kode_adjustment"))
                LV.SubItems.Add(Format(RdAdj.Item("Tanggal"), "dd-MMM-yyyy"))
                LV.SubItems.Add(RdAdj.Item("keterangan"))
                LV.SubItems.Add(RdAdj.Item("userid"))
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub LAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LAdjust.Click
        ' Nothing is queried when the list is empty, because the handler below depends on a
        ' focused item.
        If LAdjust.Items.Count = 0 Then Exit Sub
        OpenConn()
        LMasuk.Items.Clear()
        LKeluar.Items.Clear()
        ' Only GrandMasuk is initialised here; GrandKeluar is set to zero on the next line.
        Dim GrandKeluar As Double, GrandMasuk As Double = 0
        GrandKeluar = 0
        SQL = "Select * From Adjustment_details "
        SQL = SQL & "Where kode_Perusahaan = '" & QuoteText(KodePerusahaan) & "' and "
        SQL = SQL & "kode_adjustment = '" & QuoteText(LAdjust.FocusedItem.Text) & "' "
        SQL = SQL & "Order by urut"
        Using RdAdjDetails As SqlDataReader = Open(SQL, False)
            While RdAdjDetails.Read
                ' Only rows with pembeda "I" go to LMasuk; every other value, including any
                ' unexpected one, lands in LKeluar.
                If RdAdjDetails.Item("pembeda") = "I" Then
                    ' The first column joins seven code fields with pipes in a fixed order, from
                    ' owner through to supplier, so equal item codes from different owners or
                    ' suppliers still show as distinct rows.
                    LV = LMasuk.Items.Add(RdAdjDetails.Item("kode_stock_owner") & "|" & RdAdjDetails.Item("kode_jenis") & "|" & _
                                          RdAdjDetails.Item("kode_merk") & "|" & RdAdjDetails.Item("kode_kategori") & "|" & RdAdjDetails.Item("kode_barang") & "|" & _
                                          RdAdjDetails.Item("kode_modal") & "|" & RdAdjDetails.Item("kode_supplier"))
                    LV.SubItems.Add(RdAdjDetails.Item("kode_barang"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("jumlah"), "N0"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("harga_beli"), "N0"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("harga_jual"), "N0"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("total"), "N0"))
                    ' The raw total is added to the sum, while the list shows it formatted with
                    ' N0.
                    GrandMasuk = GrandMasuk + RdAdjDetails.Item("total")
                Else
                    LV = LKeluar.Items.Add(RdAdjDetails.Item("kode_stock_owner") & "|" & RdAdjDetails.Item("kode_jenis") & "|" & _
                                          RdAdjDetails.Item("kode_merk") & "|" & RdAdjDetails.Item("kode_kategori") & "|" & RdAdjDetails.Item("kode_barang") & "|" & _
                                          RdAdjDetails.Item("kode_modal") & "|" & RdAdjDetails.Item("kode_supplier"))
                    LV.SubItems.Add(RdAdjDetails.Item("kode_barang"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("jumlah"), "N0"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("harga_beli"), "N0"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("harga_jual"), "N0"))
                    LV.SubItems.Add(Format(RdAdjDetails.Item("total"), "N0"))
                    GrandKeluar = GrandKeluar + RdAdjDetails.Item("total")
                End If
            End While
            ' A totals row is always appended after the loop, so a list with no matching details
            ' still ends with "Grand Total :" and 0. The label sits under the harga_jual column
            ' and the sum under the total column.
            LV = LMasuk.Items.Add("")
            LV.SubItems.Add("")
            LV.SubItems.Add("")
            LV.SubItems.Add("")
            LV.SubItems.Add("Grand Total :")
            LV.SubItems.Add(Format(GrandMasuk, "N0"))

            LV = LKeluar.Items.Add("")
            LV.SubItems.Add("")
            LV.SubItems.Add("")
            LV.SubItems.Add("")
            LV.SubItems.Add("Grand Total :")
            LV.SubItems.Add(Format(GrandKeluar, "N0"))
        End Using
        CloseConn()
    End Sub
End Class
