' Handles battery warranty claims on the sales form by checking a sales invoice number the user
' enters. When the invoice field loses focus, TxtNoFakBat_Leave rejects an invoice already
' recorded as another sale's faktur_garansi. It then looks up the invoice's 'JT' items for the
' entered customer and sets ChkValid from Garansi_Valid. BtnCek_Click lists the invoice's items
' only once ChkValid is checked, so the leave handler must have run first. Both methods share the
' module-level SQL string and the connection opened by OpenConn and closed by CloseConn.
Imports System.Data.SqlClient
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    Private Sub TxtNoFakBat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFakBat.Leave
        ' Server holds the date returned by GetServerDate, which Garansi_Valid compares with the
        ' sale date.
        Dim Server As Date

        ' An empty field exits silently, so tabbing through it shows no message and leaves
        ' ChkValid as it was.
        If TxtNoFakBat.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        'Kode customer harus diisi
        If TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode customer harus diisi untuk klaim garansi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFakBat.Text = ""
            Exit Sub
        End If

        Server = GetServerDate()
        OpenConn()

        ' Any sale in this company whose faktur_garansi equals the entered number means the
        ' invoice was already used for a claim. Single quotes are doubled so the typed text stays
        ' inside the string literal.
        SQL = "select no_faktur,faktur_garansi from penjualan where " & _
              "kode_perusahaan = '" & KodePerusahaan & "' and " & _
              "faktur_garansi = '" & TxtNoFakBat.Text.Replace("'", "''") & "'"
        Using RS As SqlDataReader = Open(SQL, False)
            If RS.Read Then
                MessageBox.Show("Nomor faktur : " & TxtNoFakBat.Text.Trim.ToUpper & " sudah pernah dipakai di" & Chr(13) & _
                        "nomor faktur : " & RS.Item("no_faktur") & " untuk klaim baterai!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' The reader and connection are closed here because Exit Sub skips the CloseConn
                ' at the end of the method.
                RS.Close()
                CloseConn()
                TxtNoFakBat.Text = ""
                Exit Sub
            End If
        End Using

        SQL = "Select a.no_faktur,b.garansi_baterai,c.tanggal "
        SQL += "from penjualan_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
        SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL += "inner join penjualan as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "
        ' The invoice must belong to the entered customer and contain at least one 'JT' item. Only
        ' the first row is read, so if there are several such items, that row's garansi_baterai
        ' decides.
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & TxtNoFakBat.Text.Replace("'", "''") & "' and "
        SQL += "a.kode_jenis = 'JT' and c.kode_customer = '" & TxtKdCust.Text.Replace("'", "''") & "'"
        Using RS As SqlDataReader = Open(SQL, False)
            If RS.Read Then
                ' Formatting tanggal as yyyy-MM-dd and converting it back drops any time part
                ' before the comparison.
                If Garansi_Valid(CDate(Format(RS!tanggal, "yyyy-MM-dd")), Server, CInt(RS!garansi_baterai)) Then
                    ChkValid.Checked = True
                Else
                    ChkValid.Checked = False
                End If
            Else
                ' When no row matches, the field is cleared and ChkValid is unchecked, so
                ' BtnCek_Click will not list anything.
                MessageBox.Show("Nomor faktur yang anda masukkan tidak valid!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtNoFakBat.Text = ""
                ChkValid.Checked = False
            End If
        End Using

        CloseConn()
    End Sub

    Private Sub BtnCek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCek.Click
        Dim cBarang As String

        'Pastikan nomor faktur sudah diisi
        If TxtNoFakBat.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur penjualan untuk garansi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFakBat.Focus()
            Exit Sub
        End If

        'Tampilkan item2 barang bila Check valid sudah dicontreng
        If ChkValid.Checked = False Then Exit Sub
        OpenConn()
        SQL = "select distinct a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,b.garansi_baterai,c.tanggal,d.nama "
        SQL += "from penjualan_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
        SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL += "inner join penjualan as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "
        SQL += "inner join customers as d on c.kode_perusahaan = d.kode_perusahaan and c.kode_kategori = d.kode_kategori and "
        SQL += "c.kode_customer = d.kode_customer "
        ' This query filters by invoice only, not by customer. The customer name comes from the
        ' customers join on the sale's category and customer code.
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & TxtNoFakBat.Text.Replace("'", "''") & "' and "
        SQL += "a.kode_jenis = 'JT'"
        cBarang = ""
        Using RS As SqlDataReader = Open(SQL, False)
            Do While RS.Read
                ' Every row repeats the customer and date header before its item line. If no rows
                ' are returned, cBarang stays empty and the message shows only the invoice line.
                cBarang = cBarang & "Customer : " & RS!nama & " | Tanggal : " & Format(RS!tanggal, "dd MMM yyyy") & Chr(13) & Chr(13) & RS!kode_jenis & " | " & RS!kode_merk & " | " & RS!kode_kategori & " | " & RS!kode_barang & " | Garansi : " & RS!garansi_baterai & Chr(13)
            Loop
        End Using

        MessageBox.Show("Item di penjualan " & TxtNoFakBat.Text & Chr(13) & cBarang)
        CloseConn()
    End Sub

End Class
