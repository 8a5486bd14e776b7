Imports System.Data.SqlClient

Partial Public Class Service_Jam_Display_New
    Inherits System.Windows.Forms.Form

    Private Sub Service_Jam_Display_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        ChkTgl.Focus()
    End Sub

    ''' <summary>
    ''' Shows the chosen photo of the order ("invoice n") from service_jam_foto.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvFoto.SelectedIndexChanged
        ' An item's text is the invoice number and photo sequence joined by a space, so without a
        ' focused item there is nothing to look up.
        If LvFoto.FocusedItem Is Nothing Then Exit Sub
        Try
            OpenConn()
            ' Index 0 is the invoice number and index 1 the photo sequence; an invoice number
            ' containing a space would shift these parts.
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
            SQL = SQL & "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            Using DR As SqlDataReader = Open(SQL, False)
                If DR.Read Then
                    Dim oldImg As Image = Preview.Image
                    Preview.Image = New Bitmap(New System.IO.MemoryStream(CType(DR("foto"), Byte())))
                    ' The previous image is disposed only after the new one is shown, and never
                    ' when it is the control's own error or initial image.
                    If oldImg IsNot Nothing AndAlso oldImg IsNot Preview.ErrorImage AndAlso oldImg IsNot Preview.InitialImage Then oldImg.Dispose()
                Else
                    Preview.Image = Nothing
                End If
            End Using
            CloseConn()
        Catch ex As Exception
            ' A failed read or image decode still closes the connection before the message
            ' appears.
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
