' Partial form code for a stock-transfer screen between an origin, a transit and a destination
' warehouse. The three warehouse combo boxes check each other on Leave, and a repeated name is
' cleared at once. Pressing Enter in the scan box looks up one purchase-detail row by its urut
' code. It fills the item, stock, price, invoice and purchase-date boxes from that row, using the
' shared xSplit array. The reprint button is gated by Grant_Oto before printing.
Imports System.Data.SqlClient
Partial Public Class Transfer_Stock1
    Inherits System.Windows.Forms.Form

#Region "Kode Untuk CRUD dan Validasi"

    ''' <summary>
    ''' When the origin box is left, it is compared by its displayed text with transit first, then
    ''' with destination. Only one warning is shown, and clearing the selection makes the user
    ''' choose again.
    ''' </summary>
    Private Sub CmbAsal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbAsal.Leave
        'JIKA GUDANG ASAL DAN TRANSIT SAMA DILARANG
        If CmbAsal.SelectedIndex = -1 Then Exit Sub
        If CmbAsal.Text = CmbTransit.Text Then
            MessageBox.Show("Gudang asal dan transit tidak boleh sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAsal.SelectedIndex = -1
        ElseIf CmbAsal.Text = CmbTujuan.Text Then
            MessageBox.Show("Gudang asal dan tujuan tidak boleh sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAsal.SelectedIndex = -1
        End If
    End Sub
#End Region

#Region "Kode Saat Binding Data Dengan Control"
    Private Sub CmbTransit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTransit.KeyPress
        ' Pressing Enter in the transit box moves focus to the destination box, so keyboard entry
        ' flows from one box to the next.
        If e.KeyChar = ChrW(Keys.Enter) Then
            CmbTujuan.Focus()
        End If
    End Sub

    Private Sub CmbTransit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTransit.Leave
        'JIKA GUDANG ASAL DAN TRANSIT SAMA DILARANG
        If CmbTransit.SelectedIndex = -1 Then Exit Sub
        If CmbTransit.Text = CmbAsal.Text Then
            MessageBox.Show("Gudang transit dan asal tidak boleh sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbTransit.SelectedIndex = -1
        ElseIf CmbTransit.Text = CmbTujuan.Text Then
            MessageBox.Show("Gudang transit dan tujuan tidak boleh sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbTransit.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rule from the destination side, so a repeat is caught in whichever of the
    ''' three boxes is left last.
    ''' </summary>
    Private Sub CmbTujuan_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTujuan.Leave
        If CmbTujuan.SelectedIndex = -1 Then Exit Sub
        If CmbTujuan.Text = CmbAsal.Text Then
            MessageBox.Show("Gudang tujuan dan asal tidak boleh sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbTujuan.SelectedIndex = -1
        ElseIf CmbTujuan.Text = CmbTransit.Text Then
            MessageBox.Show("Gudang tujuan dan transit tidak boleh sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbTujuan.SelectedIndex = -1
        End If
    End Sub
#End Region

#Region "Kode Untuk Navigasi"
    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Returns without printing or resetting unless Grant_Oto grants this reprint right.
        If Grant_Oto("CETAK ULANG FAKTUR TRANSFER STOCK", True) = False Then Exit Sub
        ' Printing runs before Kosong, so the invoice is produced from the values still on the
        ' form.
        Cetak_Faktur()
        Kosong()

        Me.Tgl1.Focus()

        ' Print_Form gets focus last, after Tgl1, so it is the control left in front.
        Print_Form.Focus()
    End Sub
#End Region

#Region "Kode Untuk Validasi"
    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress

        ' Accepts only the characters '0' to '9' and Backspace; setting KeyChar to ChrW(0)
        ' discards any other key, such as '.' or ','.
        If (e.KeyChar < ChrW(Keys.D0) OrElse e.KeyChar > ChrW(Keys.D9)) AndAlso e.KeyChar <> ChrW(Keys.Back) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
#End Region

#Region "Kode Saat Tombol Keyboard Ditekan"
    Private Sub TxtScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScan.KeyPress
        Dim RD As SqlDataReader
        Dim xHsl As String

        If e.KeyChar = ChrW(Keys.Enter) Then
            OpenConn()
            SQL = "Select a.*,a.harga_jual as HJ "
            SQL = SQL & "from purchase_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL = SQL & "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
            SQL = SQL & "a.kode_supplier = b.kode_supplier "
            ' Single quotes in the scanned code are doubled so they stay inside the SQL string
            ' literal.
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.urut = '" & Replace(TxtScan.Text, "'", "''") & "'"
            RD = Open(SQL, False)

            Using RD
                With RD
                    If .Read Then

                        ' The row is joined with '|'. Split indexes then map as 4 = kode_barang, 5
                        ' = the literal XXX, 7 = sisa, 8 = hj and 9 = no_faktur.
                        xHsl = !kode_stock_owner & "|" & !kode_jenis & "|" & !kode_merk & "|" & !kode_kategori & "|" & !kode_barang & "|XXX|" & !kode_supplier & "|" & !sisa & "|" & !hj & "|" & !no_faktur

                        Dim str As String = xHsl.Trim
                        Dim delimiter() As Char = {"|"c}
                        xSplit = str.Split(delimiter)

                        TxtNamaBarang.Text = xHsl
                        TxtKdBarang.Text = xSplit(4).Trim
                        TxtStock.Text = xSplit(7).Trim
                        ' The quantity starts at the whole remaining stock (sisa), the same value
                        ' as TxtStock.
                        TxtJlh.Text = xSplit(7).Trim
                        TxtHJual.Text = Format(ChangeDotToNothing(xSplit(8).Trim), "N0")
                        ' Users at level "3" see a purchase price of 0 instead of the stored
                        ' harga.
                        If UserLevel = "3" Then
                            TxtHBeli.Text = "0"
                        Else
                            TxtHBeli.Text = Format(!harga, "N0")
                        End If
                        TxtNFP.Text = xSplit(9).Trim
                        TxtUrut.Text = TxtScan.Text
                        ' A NULL purchase date leaves the box empty instead of formatting DBNull.
                        TxtTglBeli.Text = If(IsDBNull(!tgl_beli), "", Format(!tgl_beli, "yyyy-MM-dd HH:mm:ss"))

                        TxtJlh.Focus()

                        LBarang.Visible = False

                    Else

                        MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtScan.Text = ""
                        TxtScan.Focus()

                    End If
                End With
            End Using

            ' The Using block has already disposed of the reader before the connection is closed.
            CloseConn()

        End If
        ' Runs after the lookup as well, so Enter itself is discarded and only digits and
        ' Backspace can be typed in the scan box.
        If (e.KeyChar < ChrW(Keys.D0) OrElse e.KeyChar > ChrW(Keys.D9)) AndAlso e.KeyChar <> ChrW(Keys.Back) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged

    End Sub
#End Region

End Class
