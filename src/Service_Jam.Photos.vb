' Captures still photos from a video-capture driver for a service invoice, saves them as JPEG
' files beside the executable, lists them, previews them and deletes them. The flow is Start, then
' Capture, then Add. Start opens a live preview in picCapture through the capture window handle
' hHwnd. Capture copies one frame through the clipboard into bmap_oke and closes the preview. Add
' writes bmap_oke to disk and appends a list item. The button enabling in each handler keeps these
' steps in that order, while xSplit and SQL are reused to turn a list item's text into the invoice
' and sequence keys of service_jam_foto.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for driver descriptions by index from 0 upward and stops at the first index the API
    ''' rejects, so a list position equals the driver index later stored in iDevice.
    ''' </summary>
    Private Sub LoadDeviceList()
        ' These are fixed 100-character buffers for the API to fill; Trim removes the leftover
        ' padding before the name is listed.
        Dim strName As String = Space(100)
        Dim strVer As String = Space(100)
        Dim bRet As Boolean
        Dim i As Integer = 0
        lstDevices.Items.Clear()
        Do
            bRet = capGetDriverDescriptionA(i, strName, 100, strVer, 100)
            If bRet = True Then
                lstDevices.Items.Add(strName.Trim)
            End If
            i = i + 1
        Loop Until bRet = False
    End Sub

    ''' <summary>
    ''' Creates a capture window as a child of picCapture, connects it to driver iDevice and starts
    ''' the preview. Capture and Stop are enabled only when the connect message succeeds.
    ''' </summary>
    Private Sub OpenPreviewWindow()
        Dim iHeight As Integer = picCapture.Height
        Dim iWidth As Integer = picCapture.Width
        Dim iHandle As IntPtr = picCapture.Handle
        Dim istr As Integer = iHandle.ToInt32
        ' The window is created at 640x480 and is then resized by SetWindowPos to the picture
        ' box's current size.
        hHwnd = capCreateCaptureWindowA(iDevice, &H10000000 Or &H40000000, 0, 0, 640, CShort(480), iHandle.ToInt32, 0)
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            ' 66 is the preview interval in milliseconds, which is roughly 15 frames a second.
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            SetWindowPos(hHwnd, 1, 0, 0, picCapture.Width, picCapture.Height, 2 Or 4)
            BtnCapture.Enabled = True
            BtnStop.Enabled = True
            BtnStart.Enabled = False
            BtnAdd.Enabled = False
        Else
            'Jika Error
            DestroyWindow(hHwnd)
            BtnCapture.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Disconnects the driver before destroying the window. Both Stop and a successful Capture use
    ''' this.
    ''' </summary>
    Private Sub ClosePreviewWindow()
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        'Hilangkan kameranya
        DestroyWindow(hHwnd)
    End Sub

    Private Sub BtnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStart.Click
        ' Photo file names begin with the invoice number, so no preview starts without one.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LService.Focus()
            Exit Sub
        End If
        ' SelectedIndex is -1 when no driver is selected, and that value is passed on unchanged.
        iDevice = lstDevices.SelectedIndex
        ' Removes any window left from an earlier Start so that previews do not pile up.
        DestroyWindow(hHwnd)
        OpenPreviewWindow()
    End Sub

    Private Sub BtnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStop.Click
        ClosePreviewWindow()
        BtnCapture.Enabled = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False
    End Sub

    Private Sub BtnCapture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCapture.Click
        Dim bmap As Image
        Dim data As IDataObject

        ' Cleared first, so if the clipboard holds no bitmap, Add has nothing stale to save.
        bmap_oke = Nothing

        ' The driver puts the current frame on the clipboard, and it is read back as a Bitmap.
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)
        'Membaca hasil Capture ke Clipboard
        data = Clipboard.GetDataObject()
        ' Without a bitmap, the preview stays open and the buttons stay as they are, so the user
        ' can try again.
        If data.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmap = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)
            ' This second copy is the one Add saves; bmap is only shown.
            bmap_oke = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)
            Preview.Image = bmap
            ClosePreviewWindow()
            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True
        End If
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LService.Focus()
            Exit Sub
        End If

        Dim simpan As String = ""
        Dim nama_Foto As String
        ' Names take the form "<invoice> <n>". The first photo gets 1, and later ones get the last
        ' item's number plus one, for example "F001 3" gives "F001 4".
        If LvFoto.Items.Count = 0 Then
            simpan = TxtNoFaktur.Text & " " & LvFoto.Items.Count + 1
        Else
            nama_Foto = LvFoto.Items.Item(LvFoto.Items.Count - 1).Text
            xSplit = nama_Foto.Split(" ")
            simpan = TxtNoFaktur.Text & " " & (xSplit(1).Trim + 1)
        End If

        ' If saving fails, the error is shown and the handler returns before any list item is
        ' added.
        Try
            If bmap_oke IsNot Nothing Then
                bmap_oke.Save(Application.StartupPath & "\" & simpan & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Lv = LvFoto.Items.Add(simpan)

        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        Preview.Image = Nothing
    End Sub

    ''' <summary>
    ''' Asks for confirmation, deletes the focused photo's row in a committed transaction, then
    ''' deletes its file. File errors are ignored, so a missing file does not stop the list entry
    ''' from being removed.
    ''' </summary>
    Private Sub LvFoto_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then Exit Sub
        Dim jwb As String = MessageBox.Show("Anda yakin akan hapus " & LvFoto.FocusedItem.Text & "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If jwb = 7 Then Exit Sub

        Try
            OpenConn()
            Cmd.Transaction = Cn.BeginTransaction

            ' Part 0 of the item text is the invoice number and part 1 is the photo sequence.
            ' Single quotes are doubled before they are put into the SQL text.
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur = '" & xSplit(0).Trim.Replace("'", "''") & "' and no_urut_foto = '" & xSplit(1).Trim.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()
            CloseConn()
            Dim File_Foto As String = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
            Try
                IO.File.Delete(File_Foto)
            Catch
            End Try

            LvFoto.FocusedItem.Remove()
            Preview.Image = Nothing
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' In "&amp;Simpan" mode, the photo is loaded from its file on disk. Otherwise it is read from
    ''' the foto column of service_jam_foto, and if no row matches, the code falls back to the file
    ''' on disk and then to an empty preview.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LvFoto.SelectedIndexChanged
        If LvFoto.Items.Count = 0 Then Exit Sub
        Dim dr As SqlDataReader
        If BtnSimpan.Text = "&Simpan" Then
            Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
        Else
            Dim Image_Bitmap As Bitmap
            Dim bytFoto() As Byte
            Dim StreamFoto As IO.MemoryStream
            Try
                OpenConn()
                xSplit = LvFoto.FocusedItem.Text.Split(" ")
                SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & xSplit(0).Trim.Replace("'", "''") & "' and no_urut_foto = '" & xSplit(1).Trim.Replace("'", "''") & "'"
                dr = OpenTrans(SQL, False)
                Using dr
                    If dr.Read Then
                        bytFoto = Nothing
                        ' The stored bytes are wrapped in a MemoryStream and decoded into a Bitmap
                        ' for display.
                        bytFoto = dr!foto
                        StreamFoto = New IO.MemoryStream(bytFoto)
                        Image_Bitmap = New Bitmap(StreamFoto)
                        Preview.Image = Image_Bitmap
                    Else
                        If IO.File.Exists(Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg") = True Then
                            Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
                        Else
                            Preview.Image = Nothing
                        End If
                    End If
                End Using
                CloseConn()
            Catch ex As Exception
                CloseConn()
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Puts focus back on LService every time the form becomes active.
    ''' </summary>
    Private Sub Service_Jam_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        LService.Focus()
    End Sub

    ''' <summary>
    ''' Places the LBarang, LCustomer and LJasaCari controls, makes both picture boxes stretch their
    ''' images, and calls Kosong(False) before focusing LService.
    ''' </summary>
    Private Sub Service_Jam_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LBarang.Location = New System.Drawing.Point(22, 304)
        LCustomer.Location = New System.Drawing.Point(19, 46)
        LJasaCari.Location = New System.Drawing.Point(22, 453)
        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage

        Kosong(False)
        LService.Focus()
    End Sub
End Class
