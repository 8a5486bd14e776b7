Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' The photos of one service order. The caller fills TxtNoFaktur and LvFoto ("invoice n", one
''' item per row of service_jam_foto) and shows the dialog. New photos are taken with the camera
''' and kept as "invoice n.jpg" in the program folder until BtnSimpan stores them.
''' </summary>
Public Class Service_Jam_Display_New_Foto_Dialog
    ''' <summary>
    ''' Index of the capture driver picked in lstDevices by BtnStart; the same number is used to
    ''' create, connect and disconnect the capture window.
    ''' </summary>
    Dim iDevice As Integer = 0
    ''' <summary>
    ''' Handle of the capture window that OpenPreviewWindow creates inside picCapture; Start, Stop
    ''' and Capture all act on it through SendMessage and DestroyWindow.
    ''' </summary>
    Dim hHwnd As Integer
    ''' <summary>
    ''' The last frame taken by BtnCapture; BtnAdd writes it to disk, and
    ''' LvFoto_SelectedIndexChanged checks for it so the image it replaces in Preview is not
    ''' disposed while still held here.
    ''' </summary>
    Dim bmap_oke As Image

    ''' <summary>
    ''' Each time the dialog is shown: the capture devices, the camera buttons and an empty preview.
    ''' </summary>
    Private Sub Service_Jam_Display_New_Foto_Dialog_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged also fires when the dialog is hidden; only the show case reloads the
        ' devices and resets the buttons.
        If Not Visible Then Exit Sub
        LoadDeviceList()
        If lstDevices.Items.Count > 0 Then
            lstDevices.SelectedIndex = 0
            BtnStart.Enabled = True
        Else
            ' The placeholder item is not a driver, so Start is disabled and its index can never
            ' be passed as iDevice.
            lstDevices.Items.Add("No Capture Device")
            BtnStart.Enabled = False
        End If
        ' Until a preview is open there is no window for Stop or Capture and no frame for Add.
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        picCapture.Image = Nothing
        Preview.Image = Nothing
    End Sub

    Private Sub LoadDeviceList()
        ' The API writes the name and version into the strings passed in, so they are pre-filled
        ' to the 100 characters given as buffer length.
        Dim strName As String = Space(100)
        Dim strVer As String = Space(100)
        Dim bRet As Boolean
        Dim i As Integer = 0
        lstDevices.Items.Clear()
        ' Asks for driver 0, 1, 2… and stops at the first index with no driver, so each list
        ' position equals the driver index BtnStart uses; with two drivers, i = 2 fails and the
        ' list holds 2 items.
        Do
            bRet = capGetDriverDescriptionA(i, strName, 100, strVer, 100)
            If bRet Then lstDevices.Items.Add(strName.Trim)
            i = i + 1
        Loop While bRet
    End Sub

    Private Sub OpenPreviewWindow()
        ' The window starts at 640x480 as a child of picCapture and is resized to the box further
        ' down.
        hHwnd = capCreateCaptureWindowA(iDevice, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)
        ' Scaling, a preview rate of 66 ms per frame and live preview are turned on only after the
        ' driver connects; on failure the window is destroyed and Capture stays off.
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            ' SWP_NOMOVE keeps the window at 0,0 while it is stretched to the size of picCapture.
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

    Private Sub ClosePreviewWindow()
        ' The driver is disconnected before its window is destroyed.
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        DestroyWindow(hHwnd)
    End Sub

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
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
        bmap_oke = Nothing
        ' WM_CAP_EDIT_COPY puts the current frame on the system clipboard, replacing whatever the
        ' user had there; if no bitmap arrives, bmap_oke stays Nothing and the preview keeps
        ' running.
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)
        Dim data As IDataObject = Clipboard.GetDataObject()
        If data.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmap_oke = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)
            Preview.Image = bmap_oke
            ' The preview is closed after each capture, so Start must be pressed again for the
            ' next photo.
            ClosePreviewWindow()
            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True
        End If
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim Nama_Foto As String
        ' The first photo is "invoice 1"; otherwise the second space-separated word of the last
        ' list item is added to 1, e.g. last item "SJ01 3" gives "SJ01 4". This depends on the
        ' invoice number having no space, and a gap left by a deleted middle item is not reused.
        If LvFoto.Items.Count = 0 Then
            Nama_Foto = TxtNoFaktur.Text & " 1"
        Else
            xSplit = LvFoto.Items(LvFoto.Items.Count - 1).Text.Split(" ")
            Nama_Foto = TxtNoFaktur.Text & " " & (xSplit(1).Trim + 1)
        End If
        Try
            ' A failed save shows the error and returns before the item is listed, so every listed
            ' new photo has its file.
            If bmap_oke IsNot Nothing Then bmap_oke.Save(Application.StartupPath & "\" & Nama_Foto & ".jpg", Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        ' The photo is only listed and kept on disk here; it reaches service_jam_foto when
        ' BtnSimpan runs.
        LvFoto.Items.Add(Nama_Foto)
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        Preview.Image = Nothing
    End Sub

    ''' <summary>
    ''' Shows the stored photo, or else the file of a photo not stored yet.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.SelectedIndexChanged
        If LvFoto.FocusedItem Is Nothing Then Exit Sub
        Try
            OpenConn()
            ' The item text splits into no_faktur and no_urut_foto, the key of the stored row.
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            Using DR As SqlDataReader = Open(SQL, False)
                ' A stored row takes precedence; the file is shown only for photos added but not
                ' yet stored.
                If DR.Read Then
                    Dim oldImg As Image = Preview.Image
                    ' The MemoryStream is left open because a Bitmap built from a stream needs
                    ' that stream for its whole life.
                    Preview.Image = New Bitmap(New MemoryStream(CType(DR("foto"), Byte())))
                    ' The previous image is disposed unless it is the captured frame or one of the
                    ' PictureBox's own error and initial images.
                    If oldImg IsNot Nothing AndAlso oldImg IsNot bmap_oke AndAlso oldImg IsNot Preview.ErrorImage AndAlso oldImg IsNot Preview.InitialImage Then oldImg.Dispose()
                ElseIf File.Exists(Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg") Then
                    Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
                Else
                    Preview.Image = Nothing
                End If
            End Using
            CloseConn()
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub LvFoto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.FocusedItem Is Nothing Then Exit Sub
        ' Answering No leaves the row, the file and the list item untouched.
        If MessageBox.Show("Anda yakin akan hapus " & LvFoto.FocusedItem.Text & "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
        Try
            OpenConn()
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            ' The row is deleted at once, without waiting for BtnSimpan; if this fails, the file
            ' and the list item stay.
            Execute(SQL, False)
            CloseConn()
            Dim File_Foto As String = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
            If File.Exists(File_Foto) Then File.Delete(File_Foto)
            LvFoto.FocusedItem.Remove()
            Preview.Image = Nothing
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores every listed photo that has no row yet from its file, then closes.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Try
            ' All inserts share one transaction, and the files are deleted only after Commit, so a
            ' failed save keeps both the files and the list for another try.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction
            For i As Integer = 0 To LvFoto.Items.Count - 1
                Dim File_Foto As String = Application.StartupPath & "\" & LvFoto.Items(i).Text & ".jpg"
                xSplit = LvFoto.Items(i).Text.Split(" ")
                ' The key uses TxtNoFaktur with the item's sequence; a row that already exists, or
                ' an item with no file, is skipped, so photos loaded from the table are not
                ' inserted again.
                SQL = "Select no_urut_foto From Service_Jam_Foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
                If BindingTrans(SQL).Tables("MyTable").Rows.Count = 0 AndAlso File.Exists(File_Foto) Then
                    Using CmdFoto As New SqlCommand("Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) Values(@kode,@faktur,@urut,@foto)", Cn, Cmd.Transaction)
                        CmdFoto.Parameters.AddWithValue("@kode", KodePerusahaan)
                        CmdFoto.Parameters.AddWithValue("@faktur", TxtNoFaktur.Text)
                        ' A sequence that is not a number makes CInt throw into the Catch before
                        ' Commit is reached.
                        CmdFoto.Parameters.AddWithValue("@urut", CInt(xSplit(1).Trim))
                        CmdFoto.Parameters.Add("@foto", SqlDbType.Image).Value = File.ReadAllBytes(File_Foto)
                        CmdFoto.ExecuteNonQuery()
                    End Using
                End If
            Next
            Cmd.Transaction.Commit()
            CloseTrans()
            ' Files of items that were skipped because a row already existed are deleted too.
            For i As Integer = 0 To LvFoto.Items.Count - 1
                Dim File_Foto As String = Application.StartupPath & "\" & LvFoto.Items(i).Text & ".jpg"
                If File.Exists(File_Foto) Then File.Delete(File_Foto)
            Next
            Me.Close()
        Catch ex As Exception
            CloseTrans()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
