' Runs a stock adjustment form with two item-entry panels, each pairing code text boxes with a
' pop-up lookup list. Load places both lookup lists and calls Kosong, which sizes every list
' column, clears lists and inputs, proposes a new adjustment code and resets the buttons; Refresh
' reuses Kosong. Enter keys move focus through the header fields into the first item code box.
' Typing an item code fills LBarang1 with matching active items for the current company and stock
' owner and shows it, while the down arrow moves focus into the matching list.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class Adjustment_Stock
    Inherits System.Windows.Forms.Form

    Private Sub Adjustment_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both lookup lists share the left edge 22, with LBarang1 at height 99 and LBarang2 lower
        ' at 343; Kosong then runs before focus goes to TxtKet.
        Dim p As New System.Drawing.Point()
        p.X = 22 : p.Y = 99
        LBarang1.Location = p

        p.X = 22 : p.Y = 343
        LBarang2.Location = p
        Call Kosong()
        TxtKet.Focus()
    End Sub
    Private Sub Kosong()
        'Handle Listview data
        LBarang1.Columns(0).Width = 404
        LBarang1.Columns(1).Width = 133
        LBarang1.Columns(2).Width = 53
        LBarang1.Columns(3).Width = 93
        LBarang1.Columns(4).Width = 93
        ' A width of 0 hides the last column of each list; in LBarang1 that is the purchase date
        ' column filled by TxtKdBarang1_TextChanged.
        LBarang1.Columns(5).Width = 0

        LBarang2.Columns(0).Width = 404
        LBarang2.Columns(1).Width = 133
        LBarang2.Columns(2).Width = 53
        LBarang2.Columns(3).Width = 93
        LBarang2.Columns(4).Width = 93
        LBarang2.Columns(5).Width = 120
        LBarang2.Columns(6).Width = 0

        LMasuk.Columns(0).Width = 404
        LMasuk.Columns(1).Width = 133
        LMasuk.Columns(2).Width = 54
        LMasuk.Columns(3).Width = 92
        LMasuk.Columns(4).Width = 92
        LMasuk.Columns(5).Width = 55
        LMasuk.Columns(6).Width = 102
        LMasuk.Columns(7).Width = 0

        LKeluar.Columns(0).Width = 404
        LKeluar.Columns(1).Width = 133
        LKeluar.Columns(2).Width = 54
        LKeluar.Columns(3).Width = 92
        LKeluar.Columns(4).Width = 92
        LKeluar.Columns(5).Width = 55
        LKeluar.Columns(6).Width = 102
        LKeluar.Columns(7).Width = 120
        LKeluar.Columns(8).Width = 0

        LBarang1.Items.Clear()
        LBarang2.Items.Clear()
        ' The lookup lists start hidden; LBarang1 reappears only when TxtKdBarang1 gets non-blank
        ' text.
        LBarang1.Visible = False
        LBarang2.Visible = False

        LMasuk.Items.Clear()
        LKeluar.Items.Clear()
        LDummy.Items.Clear()

        TglAdjust.Value = Now.Date
        TxtKet.Text = ""
        ' The proposed code is the adjustment date as yyMMdd plus ADJ, a 9-character prefix,
        ' followed by the value Get_Last_Number returns for this company's adjustment rows whose
        ' first 9 characters equal that same prefix.
        TxtKdAdjust.Text = Format(TglAdjust.Value, "yyMMdd") & "ADJ" & General_Class.Get_Last_Number("adjustment", "kode_adjustment", 3, _
            "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_adjustment,9)", Format(TglAdjust.Value, "yyMMdd") & "ADJ")
        TxtKdBarang1.Text = "" : TxtNama1.Text = ""
        ' Numeric boxes reset to "0" rather than empty text.
        TxtStock1.Text = "0" : TxtHJual1.Text = "0" : TxtHBeli1.Text = "0"
        TxtJlh1.Text = "0" : TxtTotal1.Text = "0"
        TxtSub1.Text = "0"


        TxtKdBarang2.Text = "" : TxtNama2.Text = ""
        TxtStock2.Text = "0" : TxtHJual2.Text = "0" : TxtHBeli2.Text = "0"
        TxtJlh2.Text = "0" : TxtTotal2.Text = "0"
        TxtSub2.Text = "0"

        TxtNFP.Text = ""
        TxtTglBeli1.Text = "" : TxtTglBeli2.Text = ""

        ' Restores the save caption and disables the Hapus and Cetak buttons.
        BtnSimpan.Text = "&Simpan" : BtnHapus.Enabled = False
        BtnCetak.Enabled = False
    End Sub
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        TxtKet.Focus()
    End Sub

    Private Sub TglAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglAdjust.KeyPress
        ' Enter (Chr(13)) moves focus along the header chain TglAdjust, TxtKdAdjust, TxtKet, then
        ' TxtKdBarang1.
        If e.KeyChar = Chr(13) Then TxtKdAdjust.Focus()
    End Sub

    Private Sub TxtKdAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdAdjust.KeyPress
        If e.KeyChar = Chr(13) Then TxtKet.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang1.Focus()
    End Sub

    Private Sub TxtKdBarang1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang1.KeyDown
        If e.KeyCode = Keys.Down Then LBarang1.Focus()
    End Sub

    Private Sub TxtKdBarang1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' On Enter, a blank code skips ahead to TxtHBeli1; in both cases the lookup list is
            ' hidden.
            If TxtKdBarang1.Text.Trim.Length = 0 Then TxtHBeli1.Focus()
            LBarang1.Visible = False
        End If
        ' A typed apostrophe (Chr(39)) is replaced by Chr(0) before the text box handles the key.
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtKdBarang1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang1.TextChanged
        Dim RS As SqlDataReader

        ' Blank or whitespace-only text hides the list and skips the query; any other text shows
        ' the list and requeries on every change.
        If TxtKdBarang1.Text.Trim.Length = 0 Then
            LBarang1.Visible = False
            Exit Sub
        Else
            LBarang1.Visible = True
        End If

        OpenConn()
        LBarang1.Items.Clear()

        SQL = "select top 50 a.kode_barang,a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_modal,a.kode_supplier,a.stock,a.harga_beli,"
        SQL = SQL & "a.harga_jual,b.harga_jual as HJ,b.sisa,b.tgl_beli "
        ' The left join keeps items that have no purchase rows, whose b columns come back null,
        ' and repeats an item once per matching purchase row; top 50 caps the total rows.
        SQL = SQL & "from barang as a left outer join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and "
        SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL = SQL & "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "

        ' Apostrophes in the typed code are doubled inside the LIKE pattern, which matches the
        ' text anywhere in kode_barang.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_barang like '%" & Replace(TxtKdBarang1.Text, "'", "''") & "%' and a.aktif = 'Y' and "
        SQL = SQL & "a.kode_stock_owner = '" & xKodeSO & "' "
        SQL = SQL & "order by a.kode_barang,a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_modal,a.kode_supplier,a.stock,a.harga_beli,a.harga_jual"
        RS = Open(SQL, False)
        Using RS
            Do Until RS.Read = False
                ' The item text joins the seven key columns with |, so each row carries the item's
                ' full composite key.
                LV = LBarang1.Items.Add(RS!kode_stock_owner & "|" & RS!kode_jenis & "|" & RS!kode_merk & "|" & RS!kode_kategori & "|" _
                        & RS!kode_barang & "|" & RS!kode_modal & "|" & RS!kode_supplier)
                LV.SubItems.Add(RS!kode_barang)

                ' When no purchase row joined, each value falls back to barang: stock stands in
                ' for sisa, harga_jual for HJ, and a blank for tgl_beli.
                If IsDBNull(RS!sisa) Then LV.SubItems.Add(RS!stock) Else LV.SubItems.Add(RS!sisa)

                LV.SubItems.Add(Format(RS!harga_beli, "N0"))

                If IsDBNull(RS!HJ) Then LV.SubItems.Add(Format(RS!harga_jual, "N0")) _
                    Else LV.SubItems.Add(Format(RS!HJ, "N0"))

                If IsDBNull(RS!tgl_beli) Then LV.SubItems.Add("") Else LV.SubItems.Add(Format(RS!tgl_beli, "yyyy-MM-dd HH:mm:ss"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNama1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama1.KeyPress
        ' Enter in TxtNama1 returns focus to the first code box.
        If e.KeyChar = Chr(13) Then TxtKdBarang1.Focus()
    End Sub

    Private Sub TxtKdBarang2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang2.KeyDown
        If e.KeyCode = Keys.Down Then LBarang2.Focus()
    End Sub

    Private Sub TxtKdBarang2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Works like the first panel, except that a blank code moves focus to TxtJlh2.
            If TxtKdBarang2.Text.Trim.Length = 0 Then TxtJlh2.Focus()
            LBarang2.Visible = False
        End If
    End Sub

End Class
