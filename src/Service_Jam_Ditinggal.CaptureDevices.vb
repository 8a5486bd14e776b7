' Lists each capture driver's description in the device list box, querying indexes upward from
' zero until one query fails.
Imports System.Drawing.Imaging
Imports zxing
Imports zxing.common

Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    Private Sub LoadDeviceList()
        Dim bSucceeded As Boolean
        ' Buffers are space-filled to the 100 characters passed as lengths; Trim strips leftover
        ' padding.
        Dim DevName As String = Space(100)
        Dim DevVer As String = Space(100)
        Dim iCount As Integer = 0

        lstDevices.Items.Clear()

        Do
            bSucceeded = _
                capGetDriverDescriptionA(CShort(iCount), DevName, 100, DevVer, _
                                         100)

            If bSucceeded = True Then
                lstDevices.Items.Add(DevName.Trim())
            End If
            iCount = iCount + 1
        Loop Until bSucceeded = False

    End Sub


End Class
