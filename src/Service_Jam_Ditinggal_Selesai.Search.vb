Imports System.IO

Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    ' Webcam state: the capture driver index, the capture window (0 = none), the frame taken and
    ' the file read back when photos are saved.
    Dim iDevice As Integer = 0
    Dim hHwnd As Integer
    Dim bmap_oke As Image
    Dim fs As FileStream
    Dim FileSize As UInt32
    Dim rawData() As Byte

    ''' <summary>
    ''' Lists every open general-service order of this branch.
    ''' </summary>
    Private Sub BtnTampil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTampil.Click
        OpenConn()
        Tampil_Data("")
        CloseConn()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' Enter lists the open orders whose customer name contains the typed text.
    ''' </summary>
    Private Sub TxtCariNama_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCariNama.KeyPress
        If e.KeyChar = Chr(13) Then
            OpenConn()
            Tampil_Data(TxtCariNama.Text.Trim)
            CloseConn()
            LvService.Focus()
        End If
    End Sub
End Class
