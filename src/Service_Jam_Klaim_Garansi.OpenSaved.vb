' Loads a saved warranty claim into the form once a claim number is entered and focus leaves the
' number box. Pressing Enter in that box moves focus to the search button, which fires the Leave
' handler. The handler runs its queries in a fixed order: first the claim header joined with its
' service invoice and customer, then the claim's goods, the invoice's notes and goods, the claim
' list and the claim details. The later queries depend on the claim number and invoice number that
' the first query sets, and every query goes through the shared SQL text and Lv list-item
' variables.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the request text stored on the claim header, unlike TxtPermintaan, which is filled
    ''' from the claim details row.
    ''' </summary>
    Friend WithEvents TxtPermintaanKlaim As System.Windows.Forms.TextBox
    Friend WithEvents TxtKondisiKlaim As System.Windows.Forms.TextBox

    Private Sub TxtNoKlaim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoKlaim.KeyPress
        ' Character 13 is Enter; moving focus to BtnCari makes this box lose focus, so the Leave
        ' lookup runs.
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    Private Sub TxtNoKlaim_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoKlaim.Leave
        ' A blank or whitespace-only number leaves everything on the form as it was.
        If TxtNoKlaim.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        ' Cleared first so that a failed or cancelled lookup does not leave goods from an earlier
        ' claim on screen.
        LvBarang.Items.Clear()
        LBarang.Visible = False

        ' Filled from the database row, and the later claim queries use it instead of the typed
        ' text.
        Dim noKlaim As String = ""

        Try
            OpenConn()

            SQL = "SELECT dbo.Service_Jam.No_Faktur, dbo.Service_Jam.Tanggal, dbo.Service_Jam.Kode_Stock_Owner, dbo.Service_Jam.Kode_Kategori, "
            SQL += "dbo.Service_Jam.Kode_Customer, dbo.Customers.Nama, dbo.Service_Jam.Keterangan, dbo.Service_Jam.Kode_Teknisi, "
            SQL += "dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi, dbo.Service_Jam_Klaim_Garansi.Kode_Teknisi AS Kode_Teknisi_Klaim, "
            SQL += "dbo.Service_Jam_Klaim_Garansi.Kondisi AS Kondisi_Klaim, "
            SQL += "dbo.Service_Jam_Klaim_Garansi.Permintaan AS Permintaan_Klaim, dbo.Service_Jam_Klaim_Garansi.Batal "
            SQL += "FROM dbo.Service_Jam INNER JOIN "
            SQL += "dbo.Customers ON dbo.Service_Jam.Kode_Perusahaan = dbo.Customers.Kode_Perusahaan AND dbo.Service_Jam.Kode_Kategori = dbo.Customers.Kode_Kategori AND "
            SQL += "dbo.Service_Jam.Kode_Customer = dbo.Customers.Kode_Customer INNER JOIN "
            SQL += "dbo.Service_Jam_Klaim_Garansi ON dbo.Service_Jam.Kode_Perusahaan = dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan AND "
            SQL += "dbo.Service_Jam.No_Faktur = dbo.Service_Jam_Klaim_Garansi.No_Faktur "
            ' Only the typed claim number is escaped, by doubling single quotes, so O'1 becomes
            ' 'O''1' in the query.
            SQL = SQL & "WHERE dbo.Service_Jam.Kode_Perusahaan = '" & KodePerusahaan & "' AND dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi = '" & Replace(TxtNoKlaim.Text, "'", "''") & "'"

            Using RD As SqlDataReader = Open(SQL, False)
                If RD.Read Then

                    ' A claim marked Y in Batal is rejected: the form is reset through
                    ' Kosong(True), and Exit Sub disposes the reader before leaving.
                    If General_Class.CekNULL(RD!batal) = "Y" Then
                        MessageBox.Show("Nomor klaim garansi ini sudah batal!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Kosong(True)
                        Exit Sub
                    End If

                    noKlaim = RD!no_klaim_garansi
                    TxtNoFaktur.Text = RD!no_faktur
                    TxtTgl.Text = RD!tanggal
                    TxtCustomer.Text = RD!nama & " | " & RD!kode_customer
                    TxtKet.Text = General_Class.CekNULL(RD!keterangan)
                    TxtTeknisi.Text = RD!kode_teknisi

                    ' The combo box gets the claim's technician, while TxtTeknisi above shows the
                    ' technician from the original service.
                    CmbTeknisi.Text = RD!kode_teknisi_klaim
                    TxtKondisiKlaim.Text = General_Class.CekNULL(RD!kondisi_klaim)
                    TxtPermintaanKlaim.Text = General_Class.CekNULL(RD!permintaan_klaim)

                    ' A loaded claim is already saved, so it can be deleted but not saved again.
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = True

                Else
                    MessageBox.Show("Nomor klaim garansi tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Kosong(True)
                    Exit Sub
                End If
            End Using

            OpenConn()

            SQL = "select * from service_jam_klaim_barang where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi = '" & Replace(noKlaim, "'", "''") & "'"
            Using RD As SqlDataReader = Open(SQL, False)
                Do While RD.Read
                    ' The item text packs ten pipe-separated fields: stock owner, type, brand,
                    ' category, item code, the literal XXX, supplier, two zeros and purchase
                    ' invoice, for example C1|J1|M1|K1|B1|XXX|S1|0|0|NF1.
                    Lv = LvBarang.Items.Add(RD!Kode_Stock_Owner & "|" & RD!kode_jenis & "|" & RD!Kode_Merk & "|" & RD!Kode_Kategori & "|" & RD!Kode_Barang & "|XXX|" & RD!kode_supplier & "|0|0|" & RD!nf_pembelian)
                    Lv.SubItems.Add(RD!Kode_Barang)
                    Lv.SubItems.Add(RD!jumlah)
                    Lv.SubItems.Add(RD!urut_pembelian)
                    Lv.SubItems.Add(Format(RD!harga, "N0"))
                Loop
            End Using

            OpenConn()

            LvKet.Items.Clear()
            ' Uses the invoice number that the header query placed in TxtNoFaktur, so this query
            ' must run after that one.
            SQL = "Select keterangan,harga from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Using RD As SqlDataReader = Open(SQL, False)
                Do While RD.Read
                    Lv = LvKet.Items.Add(RD!keterangan)
                    Lv.SubItems.Add(Format(RD!harga, "N0"))
                Loop
            End Using

            OpenConn()

            LvBrg.Items.Clear()
            SQL = "Select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Using RD As SqlDataReader = Open(SQL, False)

                Do While RD.Read
                    Lv = LvBrg.Items.Add(RD!kode_stock_owner)
                    Lv.SubItems.Add(RD!kode_jenis)
                    Lv.SubItems.Add(RD!kode_merk)
                    Lv.SubItems.Add(RD!kode_kategori)
                    Lv.SubItems.Add(RD!kode_barang)

                    Lv.SubItems.Add(Format(RD!jumlah, "N0"))
                    Lv.SubItems.Add(Format(RD!harga, "N0"))

                    ' Line net is quantity times price minus the discount amount; for example 2 ×
                    ' 150000 − 10000 = 290000, shown as 290,000 under a culture that groups digits
                    ' with commas.
                    Lv.SubItems.Add(Format(RD!jumlah * RD!harga - RD!diskon_nominal, "N0"))

                Loop
            End Using

            OpenConn()

            LvKlaim.Items.Clear()
            SQL = "Select no_klaim_garansi,tanggal,kondisi,permintaan from service_jam_klaim_garansi "
            ' Only rows with a null Batal are listed, which differs from the header check for the
            ' value Y.
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi = '" & Replace(noKlaim, "'", "''") & "' and batal is null"
            Using RD As SqlDataReader = Open(SQL, False)
                Do While RD.Read
                    Lv = LvKlaim.Items.Add(RD!no_klaim_garansi)
                    Lv.SubItems.Add(Format(RD!tanggal, "yyyy-MM-dd"))
                    Lv.SubItems.Add(General_Class.CekNULL(RD!Kondisi))
                    Lv.SubItems.Add(General_Class.CekNULL(RD!permintaan))
                Loop
            End Using

            LvKlaimDetails.Items.Clear()

            OpenConn()
            SQL = "select * from service_jam_klaim_details where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi = '" & Replace(noKlaim, "'", "''") & "'"
            Using RD As SqlDataReader = Open(SQL, False)
                ' Only the first details row is read; any further rows for the same claim are
                ' ignored.
                If RD.Read Then
                    TxtCabang.Text = RD!kode_stock_owner
                    TxtJenis.Text = RD!Kode_Jenis
                    TxtMerk.Text = RD!Kode_Merk
                    TxtKdBarang.Text = RD!Kode_Barang
                    TxtWarnaDial.Text = RD!warna_dial
                    TxtJnsTali.Text = RD!jenis_tali
                    TxtWarnaTali.Text = RD!warna_tali
                    TxtNoUrut.Text = RD!no_urut
                    TxtKondisi.Text = RD!kondisi
                    TxtPermintaan.Text = RD!permintaan
                End If
            End Using

            CloseConn()
        Catch ex As Exception
            ' CloseTrans runs on any failure, and the log line includes the last SQL text, which
            ' shows which of the queries failed.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
