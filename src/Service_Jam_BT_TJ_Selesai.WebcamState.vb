Imports System.IO

Partial Public Class Service_Jam_BT_TJ_Selesai
    Inherits System.Windows.Forms.Form

    Dim Lv As ListViewItem

    ' Webcam state: the capture driver index, the capture window (0 = none), the frame taken and
    ' the file read back when photos are saved.
    Dim iDevice As Integer = 0
    Dim hHwnd As Integer
    Dim bmap_oke As Image
    Dim fs As FileStream
    Dim FileSize As UInt32
    Dim rawData() As Byte
End Class
