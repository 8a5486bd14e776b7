' Shrinks an image so neither side exceeds a limit, redraws it as 24-bit RGB at 96 DPI and writes
' it as a JPEG at a chosen quality. SimpanJpegKompres resizes the image first, then looks up the
' JPEG encoder, and disposes the resized bitmap after saving.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

#Region "KOMPRES GAMBAR"
    Private Function ResizeGambar(src As Image, maxDimensi As Integer) As Bitmap
        Dim w = src.Width
        Dim h = src.Height
        If w > maxDimensi OrElse h > maxDimensi Then
            ' The smaller ratio keeps the aspect and makes both sides fit. For example, 4000x3000
            ' with a limit of 1000 gives 0.25, so the result is 1000x750. Images already within
            ' the limit keep their size.
            Dim ratio = Math.Min(maxDimensi / w, maxDimensi / h)
            w = CInt(Math.Round(CDbl(src.Width * ratio)))
            h = CInt(Math.Round(CDbl(src.Height * ratio)))
        End If
        ' A 24-bit RGB bitmap has no alpha channel, so transparency in the source is not kept.
        Dim dst As New Bitmap(w, h, PixelFormat.Format24bppRgb)
        dst.SetResolution(96, 96)
        Using g = Graphics.FromImage(dst)
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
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
        Using dst = ResizeGambar(src, maxDimensi)
            Dim jpegEncoder = GetJpegEncoder()
            If jpegEncoder Is Nothing Then
                ' When no JPEG encoder is found, the quality argument is ignored and the default
                ' settings apply.
                dst.Save(path, ImageFormat.Jpeg)
                Exit Sub
            End If
            Using ep As New EncoderParameters(1)
                ep.Param(0) = New EncoderParameter(Encoder.Quality, kualitas)
                dst.Save(path, jpegEncoder, ep)
            End Using
        End Using
    End Sub
#End Region
End Class
