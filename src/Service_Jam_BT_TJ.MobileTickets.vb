' Drives the service list screen for header and detail records. Clicking a header row loads its
' stored Base64 photo into Pic1 and fills LvDetail with that header's detail rows. Double-clicking
' copies the header columns and the already-loaded LvDetail rows into the edit controls and LvJam,
' so it relies on a prior click having filled LvDetail. Cancelling marks the header as cancelled
' inside a transaction instead of deleting it. The image helpers shrink a picture and save it as
' JPEG at a chosen quality.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two reads on the connection: the photo of the selected id first, then the detail rows.
    ''' It uses the shared SQL and Lv variables, so anything else using them is overwritten here.
    ''' </summary>
    Private Sub LvHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvHeader.Click
        If LvHeader.Items.Count = 0 Then Exit Sub
        LvDetail.Items.Clear()

        Call OpenConn()

        Dim idHeader As String = LvHeader.SelectedItems(0).Text
        Dim fotoBase64 As String = ""

        ' Ambil foto dari header
        Try
            Call OpenConn()
            ' Doubling single quotes keeps the id inside its string literal.
            Dim sqlFoto As String = "SELECT foto FROM service_bttj_header WHERE id = '" & idHeader.Replace("'", "''") & "'"
            Using rdr As SqlClient.SqlDataReader = Open(sqlFoto, False)
                ' A NULL photo leaves fotoBase64 empty, which clears the preview below.
                If rdr.Read AndAlso Not IsDBNull(rdr.Item("foto")) Then
                    fotoBase64 = rdr.Item("foto").ToString
                End If
            End Using
        Catch ex As Exception
            ' Abaikan error foto
        End Try

        ' Tampilkan foto di Pic1 (preview)
        If fotoBase64 <> "" Then
            ' Bad Base64 or undecodable image data both fall back to an empty preview rather than
            ' an error.
            Try
                Dim imgBytes() As Byte = Convert.FromBase64String(fotoBase64)
                ' The stream is not disposed because an image from Image.FromStream needs its
                ' stream kept open for as long as the image is used.
                Dim ms As New MemoryStream(imgBytes)
                Pic1.Image = Image.FromStream(ms)
                Pic1.SizeMode = PictureBoxSizeMode.Zoom
            Catch ex As Exception
                Pic1.Image = Nothing
            End Try
        Else
            Pic1.Image = Nothing
        End If

        SQL = "Select * from service_bttj_detail "
        SQL = SQL & "Where id_header = '" & LvHeader.FocusedItem.Text.Replace("'", "''") & "'"
        Using rdr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While rdr.Read
                ' Column order is 0 stock owner, 1 jenis, 2 merk, 3 barang, 4 dial, 5 tali type, 6
                ' tali colour, 7 kondisi, 8 permintaan, 9 biaya. The double-click handler reads
                ' these indexes directly.
                Lv = LvDetail.Items.Add(rdr.Item("kode_stock_owner"))

                Lv.SubItems.Add(rdr.Item("kode_jenis"))
                Lv.SubItems.Add(rdr.Item("kode_merk"))
                Lv.SubItems.Add(rdr.Item("kode_barang"))
                Lv.SubItems.Add(rdr.Item("warna_dial"))
                Lv.SubItems.Add(rdr.Item("jenis_tali"))
                Lv.SubItems.Add(rdr.Item("warna_tali"))
                Lv.SubItems.Add(rdr.Item("kondisi"))
                Lv.SubItems.Add(rdr.Item("permintaan"))
                ' Cost is shown with thousands grouping and no decimals, so it must be converted
                ' back through FormatHitung before any arithmetic.
                Lv.SubItems.Add(Format(rdr.Item("biaya"), "N0"))
            Loop
        End Using

        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Header subitems are read by fixed position (1, 3–7, 9), so the column layout of LvHeader
    ''' must not change without updating this method.
    ''' </summary>
    Private Sub LvHeader_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvHeader.DoubleClick
        If LvHeader.Items.Count = 0 Then Exit Sub

        LblID.Text = LvHeader.FocusedItem.Text
        LblNoFak.Text = LvHeader.FocusedItem.SubItems(1).Text

        ' Any value other than "LAMA" selects RBNew.
        If LvHeader.FocusedItem.SubItems(3).Text.Trim.ToUpper = "LAMA" Then
            RBOld.Checked = True
        Else
            RBNew.Checked = True
        End If

        CmbKCust.Text = "UMUM"
        TxtNamaCust.Text = LvHeader.FocusedItem.SubItems(4).Text.Trim.ToUpper
        TxtHP.Text = LvHeader.FocusedItem.SubItems(5).Text

        ' Clearing the selection first lets the combo show the header's technician text even if it
        ' is not among the list items.
        CmbTeknisi.SelectedIndex = -1
        CmbTeknisi.Text = LvHeader.FocusedItem.SubItems(6).Text.Trim.ToUpper
        TxtKet.Text = LvHeader.FocusedItem.SubItems(7).Text.Trim.ToUpper
        TxtKdCust.Text = LvHeader.FocusedItem.SubItems(9).Text.Trim.ToUpper

        LvJam.Items.Clear()
        CmbId.Items.Clear()

        Dim TBayar As Double = 0
        ' Copies detail columns 1–9 and drops column 0. CmbId collects each row's kode_barang
        ' (column 3).
        For i = 0 To LvDetail.Items.Count - 1
            Lv = LvJam.Items.Add(LvDetail.Items(i).SubItems(1).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(2).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(3).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(4).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(5).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(6).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(7).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(8).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(9).Text)
            CmbId.Items.Add(LvDetail.Items(i).SubItems(3).Text.Trim.ToUpper)
            ' Costs are summed after FormatHitung parses the grouped text. For example, rows
            ' "150,000" and "75,000" give 225000, displayed as "225,000".
            TBayar += FormatHitung(LvDetail.Items(i).SubItems(9).Text)
        Next
        TxtTotal.Text = Format((TBayar), "N0")
        Call HitungAll()

        GroupBox2.Visible = False
        LCustomer.Visible = False
        LvKet.Visible = False

        Call Switching(False)
    End Sub

    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        ' The prefix is "SV" + xInitial + yyMMdd. It is matched against Left(no_faktur,10), so it
        ' only lines up when xInitial is two characters (2 + 2 + 6 = 10). The next sequence number
        ' from Get_Last_Number is appended after it.
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If LvHeader.Items.Count = 0 Then Exit Sub
        Dim Isi As String
        Isi = MessageBox.Show("Anda yakin akan batalkan data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Isi = vbNo Then Exit Sub

        Call OpenConnTrans()

        Cmd.Transaction = Cn.BeginTransaction()

        ' This is a soft cancel: the row stays in the table with batal = 'Y'.
        SQL = "update service_bttj_header set batal = 'Y' where id = '" & LvHeader.FocusedItem.Text.Replace("'", "''") & "'"

        Call ExecuteTrans(SQL, False, -1, "")

        ' The list row and preview are cleared only after the commit succeeds.
        Cmd.Transaction.Commit()

        LvHeader.FocusedItem.Remove()
        LvDetail.Items.Clear()
        Pic1.Image = Nothing

        Call CloseTrans()

    End Sub

    Private Sub TxtHJualBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHJualBarang.TextChanged
        Call HitungAll()
    End Sub

    'Helper: Resize gambar ke max dimensi (px), menjaga aspect ratio
    Private Function ResizeGambar(ByVal src As Image, ByVal maxDimensi As Integer) As Bitmap
        Dim lebar As Integer = src.Width
        Dim tinggi As Integer = src.Height
        If lebar > maxDimensi OrElse tinggi > maxDimensi Then
            Dim ratio As Double = Math.Min(CDbl(maxDimensi) / lebar, CDbl(maxDimensi) / tinggi)
            lebar = CInt(Math.Round(src.Width * ratio))
            tinggi = CInt(Math.Round(src.Height * ratio))
        End If
        ' A 24bpp format drops any alpha channel, which JPEG cannot store anyway.
        Dim bmp As New Bitmap(lebar, tinggi, PixelFormat.Format24bppRgb)
        bmp.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CompositingQuality = CompositingQuality.HighQuality
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.SmoothingMode = SmoothingMode.HighQuality
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            g.DrawImage(src, New Rectangle(0, 0, lebar, tinggi))
        End Using
        Return bmp
    End Function

    'Helper: Cari encoder JPEG
    Private Function GetJpegEncoder() As ImageCodecInfo
        ' Returns the first installed encoder whose MIME type is image/jpeg, or Nothing if none is
        ' installed.
        For Each codec As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
            If codec.MimeType = "image/jpeg" Then
                Return codec
            End If
        Next
        Return Nothing
    End Function

    'Helper: Simpan gambar sebagai JPEG dengan kualitas tertentu ke path
    Private Sub SimpanJpegKompres(ByVal src As Image, ByVal path As String, ByVal maxDimensi As Integer, ByVal kualitas As Long)
        Using bmp As Bitmap = ResizeGambar(src, maxDimensi)
            Dim jpgEncoder As ImageCodecInfo = GetJpegEncoder()
            ' Without the encoder, the image is saved as JPEG at default quality and kualitas is
            ' ignored.
            If jpgEncoder Is Nothing Then
                bmp.Save(path, ImageFormat.Jpeg)
                Exit Sub
            End If
            Using encoderParams As New EncoderParameters(1)
                ' Encoder.Quality takes a Long. GDI+ reads it as 0–100, where higher means better
                ' quality and a larger file.
                encoderParams.Param(0) = New EncoderParameter(Encoder.Quality, kualitas)
                bmp.Save(path, jpgEncoder, encoderParams)
            End Using
        End Using
    End Sub
End Class
