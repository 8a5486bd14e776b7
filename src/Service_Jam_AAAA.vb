Imports System.IO
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging

Partial Public Class Service_Jam_AAAA
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents LCB As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTBJ As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents CmbCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TxtCBJlh As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RBNew As System.Windows.Forms.RadioButton
    Friend WithEvents RBOld As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtAcc As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the captured still. BtnAdd saves the still held separately in bmap_oke, not this
    ''' image, and LvFoto_SelectedIndexChanged reuses this box to show stored photos.
    ''' </summary>
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    ''' <summary>
    ''' Hosts the live capture window: its handle is passed as the parent in
    ''' capCreateCaptureWindowA, and its size sets the window's final size.
    ''' </summary>
    Friend WithEvents picCapture As System.Windows.Forms.PictureBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' Each item's text has the form "&lt;invoice&gt; &lt;sequence&gt;". BtnAdd and both LvFoto
    ''' handlers split it on the space, and the same text plus ".jpg" is the photo's file name in
    ''' the startup folder.
    ''' </summary>
    Friend WithEvents LvFoto As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnCapture As System.Windows.Forms.Button
    ''' <summary>
    ''' A device's position in this list is its capture driver index, because LoadDeviceList adds
    ''' entries in index order starting at 0.
    ''' </summary>
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox

#Region "Webcam"
    ''' <summary>
    ''' Asks the capture API for driver descriptions at indexes 0, 1, 2 and so on, stopping at the
    ''' first index for which the call returns false. The 100-character space-filled strings are
    ''' buffers the API writes into, and Trim removes the unused padding.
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

    ''' <summary>
    ''' Creates a 640x480 child capture window inside picCapture and connects it to driver iDevice.
    ''' On success it turns on scaling and preview, then resizes the window to picCapture's size.
    ''' SWP_NOMOVE keeps the origin at 0,0. The buttons then allow Capture or Stop but not Start or
    ''' Add.
    ''' </summary>
    Private Sub OpenPreviewWindow()
        Dim iHeight As Integer = picCapture.Height
        Dim iWidth As Integer = picCapture.Width

        Dim iMainHose As Integer = picCapture.Handle.ToInt32
        hHwnd = capCreateCaptureWindowA(iDevice, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then
            'connect to driver in iDevice
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            ' The preview rate is given in milliseconds, so 66 gives roughly 15 preview frames per
            ' second.
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, picCapture.Width, picCapture.Height, SWP_NOMOVE Or SWP_NOZORDER)
            BtnCapture.Enabled = True
            BtnStop.Enabled = True
            BtnStart.Enabled = False
            BtnAdd.Enabled = False
        Else
            ' If the driver does not connect, the new window is destroyed at once and Capture
            ' stays disabled, so no frame can be taken from a dead window.
            DestroyWindow(hHwnd)
            BtnCapture.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Disconnects the driver before destroying the window that hHwnd refers to. BtnStop and a
    ''' successful capture both use this to end the preview.
    ''' </summary>
    Private Sub ClosePreviewWindow()
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        DestroyWindow(hHwnd)
    End Sub

    ''' <summary>
    ''' An invoice number is required first, because BtnAdd builds the photo's file name from it.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        iDevice = lstDevices.SelectedIndex
        ' Any earlier capture window is destroyed before a new one is opened, so the shared hHwnd
        ' ends up referring to only the newest window.
        DestroyWindow(hHwnd)
        OpenPreviewWindow()
    End Sub

    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        ClosePreviewWindow()
        BtnCapture.Enabled = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False
    End Sub

    ' Copy the data in the clipboard to our picturebox.
    Private Sub BtnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCapture.Click
        ' The frame travels through the system clipboard: WM_CAP_EDIT_COPY puts the current frame
        ' there, replacing whatever the clipboard held, and it is read back as a Bitmap.
        Dim data As IDataObject
        Dim bmap As Image

        ' Cleared first so that a capture which finds no bitmap on the clipboard leaves nothing
        ' for BtnAdd to save.
        bmap_oke = Nothing

        ' Copy image to clipboard
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)

        ' Get image from clipboard and convert it back to a bitmap
        data = Clipboard.GetDataObject()
        ' If no bitmap is on the clipboard, the preview keeps running and the buttons stay as they
        ' were.
        If data.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmap = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)
            bmap_oke = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)


            Preview.Image = bmap

            ' The preview is closed once a still is taken, so Preview keeps showing it and Add
            ' becomes the next step.
            Call ClosePreviewWindow()
            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Names the new photo "&lt;invoice&gt; &lt;n&gt;". An empty list gives n = 1. Otherwise n is
    ''' one more than the number after the space in the last item: if the last item is "F01 3", the
    ''' new name is "F01 4". Because n comes from the last item and not from the count, a gap left
    ''' by a deletion is not filled again. The invoice number must not contain a space, since the
    ''' second token is read as the number.
    ''' </summary>
    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        Dim NamaFile As String = ""
        If LvFoto.Items.Count = 0 Then
            NamaFile = Me.TxtNoFaktur.Text & " " & CStr(LvFoto.Items.Count + 1)
        Else
            Dim StrTemp As String = LvFoto.Items(LvFoto.Items.Count - 1).Text
            xSplit = StrTemp.Split(" ")
            NamaFile = Me.TxtNoFaktur.Text & " " & CStr(CDbl(xSplit(1).Trim) + 1)
        End If
        Try
            ' The still is written as a JPEG into the application's startup folder. If writing
            ' fails, the error is shown and the list is not changed.
            If bmap_oke IsNot Nothing Then
                bmap_oke.Save(Application.StartupPath & "\" & NamaFile & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' After a photo is added, only Start is enabled, so each further photo needs a new
        ' preview.
        Lv = LvFoto.Items.Add(NamaFile)
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        Preview.Image = Nothing
    End Sub

    ''' <summary>
    ''' Deletes a photo on double-click after the user confirms. The database row is found by
    ''' company, invoice and sequence, all taken by splitting the item text. The jpg file and the
    ''' list item are removed only after the delete commits, so a database error leaves both in
    ''' place. A missing file does not raise an error from File.Delete.
    ''' </summary>
    Private Sub LvFoto_DoubleClick(sender As Object, e As EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then
            Exit Sub
        End If

        Dim Status As String = MessageBox.Show("Anda yakin akan hapus " & LvFoto.FocusedItem.Text & "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If Status = DialogResult.No Then
            Exit Sub
        End If

        Try
            Call OpenConn()
            Cmd.Transaction = Cn.BeginTransaction()
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            ' Single quotes are doubled so the values stay inside their SQL string literals.
            SQL = SQL & "no_faktur = '" & xSplit(0).Trim.Replace("'", "''") & "' and no_urut_foto = '" & xSplit(1).Trim.Replace("'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()
            Call CloseConn()
            Dim xSQL As String = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
            File.Delete(xSQL)
            LvFoto.FocusedItem.Remove()
            Preview.Image = Nothing
        Catch ex As Exception
            Call CloseConn()
            Call MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected photo. When BtnSimpan's caption is "&amp;Simpan", the jpg file in the
    ''' startup folder is loaded. Otherwise the foto column is read from service_jam_foto. If no row
    ''' is found, it falls back to the jpg file, or clears Preview when that file does not exist
    ''' either.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LvFoto.SelectedIndexChanged
        If LvFoto.Items.Count = 0 Then
            Exit Sub
        End If

        If BtnSimpan.Text = "&Simpan" Then     'Default
            Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
        Else
            Try
                Call OpenConn()
                xSplit = LvFoto.FocusedItem.Text.Split(" ")

                SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & xSplit(0).Trim.Replace("'", "''") & "' and no_urut_foto = '" & xSplit(1).Trim.Replace("'", "''") & "'"
                Using Dr As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                    If Dr.Read Then
                        'ini kalau ambil gambar pakai streambyte
                        Dim Pic() As Byte = Nothing
                        ' A null foto value cannot be cast to a byte array; that error is caught
                        ' below and shown to the user.
                        Pic = Dr.Item("foto")
                        Using Ms As New MemoryStream(Pic)
                            Using Src As New Bitmap(Ms)
                                ' A Bitmap built from a stream needs that stream to stay open for
                                ' the bitmap's whole life. Copying it here lets the MemoryStream
                                ' and Src be disposed when their Using blocks end.
                                Dim bmp As New Bitmap(Src)
                                Dim OldImg As Image = Preview.Image
                                Preview.Image = bmp
                                ' The old image is disposed only after Preview has been given the
                                ' new one, so the control never holds a disposed image.
                                If OldImg IsNot Nothing Then OldImg.Dispose()
                            End Using
                        End Using
                    Else
                        If System.IO.File.Exists(Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg") Then
                            Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
                        Else
                            Preview.Image = Nothing
                        End If
                    End If
                End Using
                Call CloseConn()
            Catch ex As Exception
                Call CloseConn()
                Call MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
End Class
