' Captures photos for a service invoice from a video capture device and manages them in a list.
' Start opens a live preview inside picCapture through the Windows capture window API, Capture
' copies one frame through the clipboard into Preview and bmap_oke, and Add saves that frame as a
' JPEG in the startup folder and lists it. Each list entry's text is the invoice number and a
' sequence number, used both as the file name and as the key into service_jam_foto. The window
' handle hHwnd and device index iDevice are shared by the handlers, so Start must run before
' Capture or Stop.
Imports System.Data.SqlClient
Imports IxsaDex.General_Module
Imports System.IO
Imports zxing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class Service_Jam_BT_TJ_Selesai
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtSTBarang As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents LJual As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TglSelesai As System.Windows.Forms.DateTimePicker
    Friend WithEvents TglAmbil As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CmbHilang As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChkAmbil As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtNoTrace As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtPenerima As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents picCapture As System.Windows.Forms.PictureBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' Item text has the form "&lt;invoice&gt; &lt;sequence&gt;", and the handlers below split it
    ''' on a space, so the sequence must be the second token.
    ''' </summary>
    Friend WithEvents LvFoto As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnCapture As System.Windows.Forms.Button

    ''' <summary>
    ''' Lists every installed capture driver by asking for index 0, 1, 2 and so on until the API
    ''' reports no driver at that index; list positions therefore match driver indices.
    ''' </summary>
    Private Sub LoadDeviceList()
        ' The API writes into these buffers, so they are pre-filled to the 100 characters passed
        ' as their size.
        Dim strName As String = Space(100)
        Dim strVer As String = Space(100)
        Dim bRet As Boolean = True
        Dim i As Integer = 0

        ' Clear the ListBox
        lstDevices.Items.Clear()

        ' Get the name of each installed capture device
        Do Until bRet = False
            ' Get Driver name and version
            bRet = capGetDriverDescriptionA(i, strName, 100, strVer, 100)
            ' Trim strips the space padding left over from the pre-filled buffer.
            If bRet = True Then lstDevices.Items.Add(strName.Trim)
            i = i + 1
        Loop
    End Sub
    Private Sub OpenPreviewWindow()
        Dim iHeight As Integer = picCapture.Height
        Dim iWidth As Integer = picCapture.Width
        Dim iHandle As Integer = picCapture.Handle.ToInt32

        ' Open Preview window in picturebox
        hHwnd = capCreateCaptureWindowA(CStr(iDevice), WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)

        ' Connect to device
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then
            ' Set the preview scale
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            ' Set the preview rate (ms)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            ' Start previewing the image
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            ' Resize window to fit in picturebox
            SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, picCapture.Width, +picCapture.Height, SWP_NOMOVE Or SWP_NOZORDER)
            BtnCapture.Enabled = True
            BtnStop.Enabled = True
            BtnStart.Enabled = False
            BtnAdd.Enabled = False


        Else
            'Error connecting to device close window
            DestroyWindow(hHwnd)
            BtnCapture.Enabled = False
        End If
    End Sub
    Private Sub ClosePreviewWindow()
        ' Disconnects the driver before destroying the window that owns it.
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        DestroyWindow(hHwnd)
    End Sub

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        ' The selected list position doubles as the driver index passed to the capture API; any
        ' previous preview window is destroyed first so only one is open.
        iDevice = lstDevices.SelectedIndex
        DestroyWindow(hHwnd)
        OpenPreviewWindow()
    End Sub

    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        ClosePreviewWindow()
        BtnCapture.Enabled = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False

    End Sub
    Private Sub BtnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCapture.Click

        ' Cleared first so that, if no bitmap arrives below, Add has nothing stale to save.
        bmap_oke = Nothing
        ' The capture window copies the current frame to the clipboard, which is how the frame
        ' reaches this form.
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)

        Dim iData As System.Windows.Forms.IDataObject = Clipboard.GetDataObject()
        Dim bmap As Image
        ' When the clipboard holds no bitmap, the preview keeps running and the button states are
        ' unchanged.
        If iData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmap = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Image)
            bmap_oke = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Image)
            Preview.Image = bmap
            ' The preview is closed after a successful grab, so the user must press Start again
            ' for the next photo.
            ClosePreviewWindow()
            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True
        End If


    End Sub
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If
        Dim s As String = ""
        ' The first photo gets sequence 1; otherwise the next number follows the last list item,
        ' e.g. last item "F01 3" splits into "F01" and "3", giving "F01 4" under the current
        ' invoice number.
        If LvFoto.Items.Count = 0 Then
            s = TxtNoFaktur.Text + " " + CType(LvFoto.Items.Count + 1, String)

        Else
            Dim xTxt As String = LvFoto.Items(LvFoto.Items.Count - 1).Text
            xSplit = xTxt.Split(" "c)
            s = TxtNoFaktur.Text + " " + CType(CDbl(xSplit(1).Trim) + 1, String)
        End If
        Try
            ' When no frame was captured, no file is written but the list entry is still added
            ' below.
            If Not bmap_oke Is Nothing Then
                Dim x As String = Application.StartupPath + "\" + s + ".jpg"
                bmap_oke.Save(x, ImageFormat.Jpeg)
            End If

        Catch ex As Exception
            ' A save failure leaves the list and buttons unchanged.
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Lv = LvFoto.Items.Add(s)
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        Preview.Image = Nothing


    End Sub

    Private Sub LvFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvFoto.Click
        If LvFoto.Items.Count = 0 Then
            Exit Sub
        End If
        Try
            OpenConn()
            ' The focused item's text is split back into invoice number and sequence to form the
            ' lookup key; single quotes are doubled so the values stay inside their SQL literals.
            xSplit = LvFoto.FocusedItem.Text.Split(" "c)
            SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" + KodePerusahaan + "' and "
            SQL = SQL + "no_faktur = '" + xSplit(0).Trim.Replace("'", "''") + "' and no_urut_foto = '" + xSplit(1).Trim.Replace("'", "''") + "'"
            Using dr As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                If dr.Read Then
                    Dim Img() As Byte = Nothing
                    Img = CType(dr("foto"), Byte())
                    ' The stream is left open because a Bitmap built from a stream needs it for
                    ' the image's lifetime.
                    Dim ms As New MemoryStream(Img)
                    Dim bmap As New Bitmap(ms)
                    Dim oldImg As Image = Preview.Image
                    Preview.Image = bmap
                    ' The image being replaced is disposed unless it is the captured frame still
                    ' waiting to be saved or one of the PictureBox's own placeholder images.
                    If oldImg IsNot Nothing AndAlso oldImg IsNot bmap_oke AndAlso oldImg IsNot Preview.ErrorImage AndAlso oldImg IsNot Preview.InitialImage Then oldImg.Dispose()
                Else
                    ' With no database row, the JPEG saved by Add in the startup folder is shown
                    ' instead, if it exists.
                    If File.Exists(Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg") = True Then
                        Preview.ImageLocation = Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg"
                    Else
                        Preview.Image = Nothing
                    End If
                End If
            End Using
            CloseConn()
        Catch ex As Exception
            ' The connection is closed on failure too, so a failed lookup does not leave it open.
            CloseConn()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
    End Sub
    Private Sub LvFoto_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then
            Exit Sub
        End If
        Dim s As String = CType(MessageBox.Show("Anda yakin akan hapus " + LvFoto.FocusedItem.Text + "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning), String)
        If s = DialogResult.No Then
            Exit Sub
        End If
        Try
            OpenConn()
            ' The row delete runs in a transaction on the shared command and is committed before
            ' the local file is touched.
            Cmd.Transaction = Cn.BeginTransaction
            xSplit = LvFoto.FocusedItem.Text.Split(" "c)
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" + KodePerusahaan + "' and "
            SQL = SQL + "no_faktur = '" + xSplit(0).Trim.Replace("'", "''") + "' and no_urut_foto = '" + xSplit(1).Trim.Replace("'", "''") + "'"
            ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()
            CloseConn()
            s = Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg"
            ' Failure to delete the local file is ignored, since the database row is already gone.
            Try
                If File.Exists(s) Then File.Delete(s)
            Catch
            End Try
            LvFoto.FocusedItem.Remove()
            Preview.Image = Nothing

        Catch ex As Exception
            ' On a failed delete the list item and file are left in place.
            CloseConn()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub Service_Jam_BT_TJ_Selesai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both picture boxes stretch images to their size, matching the resized preview window.
        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage
        KoSoNg()
        LvService.Focus()
    End Sub
End Class
