Imports System.IO

Partial Public Class Service_Jam_Selesai
    Inherits System.Windows.Forms.Form

    ' Webcam state: the capture driver index, the capture window (0 = none) and the frame taken.
    Dim iDevice As Integer = 0
    Dim hHwnd As Integer
    Dim bmap_oke As Image

    ''' <summary>
    ''' One lstDevices entry per capture driver, from index 0 up to the first index without one.
    ''' </summary>
    Private Sub LoadDeviceList()
        Dim strName As String = Space(100)
        Dim strVer As String = Space(100)
        Dim bRet As Boolean
        Dim i As Integer = 0
        lstDevices.Items.Clear()
        Do
            bRet = capGetDriverDescriptionA(i, strName, 100, strVer, 100)
            If bRet Then lstDevices.Items.Add(strName.Trim)
            i = i + 1
        Loop While bRet
    End Sub

    Private Sub OpenPreviewWindow()
        hHwnd = capCreateCaptureWindowA(iDevice, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, picCapture.Width, picCapture.Height, SWP_NOMOVE Or SWP_NOZORDER)
            BtnCapture.Enabled = True
            BtnStop.Enabled = True
            BtnStart.Enabled = False
            BtnAdd.Enabled = False
        Else
            DestroyWindow(hHwnd)
            BtnCapture.Enabled = False
        End If
    End Sub
End Class
