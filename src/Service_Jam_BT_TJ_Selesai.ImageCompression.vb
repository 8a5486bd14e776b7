' Saves an image as a JPEG scaled to fit a square bound, and handles two input events on the form.
' SimpanJpegKompres calls ResizeGambar to produce a new bitmap, then GetJpegEncoder to apply a
' quality setting. If no JPEG encoder is found, it falls back to a default JPEG save.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class Service_Jam_BT_TJ_Selesai
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnSimpan As System.Windows.Forms.Button

    Private Sub CmbHilang_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbHilang.SelectedIndexChanged
        ' Index 0 locks and clears the recipient box. Any other choice unlocks it but does not
        ' restore earlier text.
        If CmbHilang.SelectedIndex = 0 Then
            TxtPenerima.ReadOnly = True
            TxtPenerima.Text = ""
        Else
            TxtPenerima.ReadOnly = False
        End If

    End Sub
    Private Sub TxtPenerima_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPenerima.KeyPress
        ' Chr(13) is Enter, which moves focus to the save button instead of inserting text.
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If

    End Sub

    Private Function ResizeGambar(src As Image, maxDimensi As Integer) As Bitmap
        Dim w As Integer = src.Width
        Dim h As Integer = src.Height
        ' Images already within the bound keep their size but are still redrawn into a new bitmap.
        If w > maxDimensi OrElse h > maxDimensi Then
            ' The smaller ratio keeps the aspect ratio. For example, 4000x3000 with a bound of
            ' 1600 gives scale 0.4 and a 1600x1200 result.
            Dim scale As Double = Math.Min(CDbl(maxDimensi) / w, CDbl(maxDimensi) / h)
            w = CInt(Math.Round(src.Width * scale))
            h = CInt(Math.Round(src.Height * scale))
        End If
        ' The 24-bit format has no alpha channel, so transparent areas are not kept.
        Dim dst As New Bitmap(w, h, PixelFormat.Format24bppRgb)
        dst.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(dst)
            g.CompositingQuality = CompositingQuality.HighQuality
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.SmoothingMode = SmoothingMode.HighQuality
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            g.DrawImage(src, New Rectangle(0, 0, w, h))
        End Using
        Return dst
    End Function

    Private Function GetJpegEncoder() As ImageCodecInfo
        For Each enc In ImageCodecInfo.GetImageEncoders()
            If enc.MimeType = "image/jpeg" Then Return enc
        Next
        Return Nothing
    End Function

    Private Sub SimpanJpegKompres(src As Image, path As String, maxDimensi As Integer, kualitas As Long)
        Using resized As Bitmap = ResizeGambar(src, maxDimensi)
            Dim jpgEnc = GetJpegEncoder()
            If jpgEnc Is Nothing Then
                ' On this path the quality argument is ignored and the default encoder settings
                ' apply.
                resized.Save(path, ImageFormat.Jpeg) : Exit Sub
            End If
            Using ep As New EncoderParameters(1)
                ep.Param(0) = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, kualitas)
                resized.Save(path, jpgEnc, ep)
            End Using
        End Using
    End Sub


End Class
