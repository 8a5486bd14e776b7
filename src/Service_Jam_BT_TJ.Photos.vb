Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    ' Webcam state: the capture driver index, the capture window (0 = none), the frame taken and
    ' the file read back when photos are saved.
    Dim iDevice As Integer = 0
    Dim hHwnd As Integer
    Dim bmap_oke As Image
    Dim fs As FileStream
    Dim FileSize As UInt32
    Dim rawData() As Byte

    Private Sub Service_Jam_BT_TJ_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        RBOld.Focus()
    End Sub

    ''' <summary>
    ''' The customer list, the description list and the mobile-ticket panel are moved from where
    ''' the designer parks them; then the form is reset.
    ''' </summary>
    Private Sub Service_Jam_BT_TJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LCustomer.Location = New Point(451, 82)
        LvKet.Location = New Point(20, 69)
        GroupBox2.Location = New Point(15, 34)
        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage
        KoSoNg()
        RBOld.Focus()
    End Sub

    ''' <summary>
    ''' Customer and service inputs are enabled or disabled together; a ticket taken over from the
    ''' mobile list keeps its customer and watches.
    ''' </summary>
    Private Sub Switching(ByVal Param As Boolean)
        RBNew.Enabled = Param
        RBOld.Enabled = Param
        CmbKCust.Enabled = Param
        TxtNamaCust.Enabled = Param
        TxtHP.Enabled = Param
        CmbTeknisi.Enabled = Param
        TxtPermintaan.Enabled = Param
        LvJam.Enabled = Param
    End Sub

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

    Private Sub ClosePreviewWindow()
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        DestroyWindow(hHwnd)
    End Sub

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If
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

    ''' <summary>
    ''' The driver copies the current frame to the clipboard, from where it is taken as the photo.
    ''' </summary>
    Private Sub BtnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCapture.Click
        bmap_oke = Nothing
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)
        Dim data As IDataObject = Clipboard.GetDataObject()
        If data.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmap_oke = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)
            Preview.Image = bmap_oke
            ClosePreviewWindow()
            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the frame as "invoice n.jpg" in the program folder (n one more than the last photo
    ''' listed), compressed; BtnSimpan stores the listed files in service_jam_foto.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        Dim Nama_Foto As String
        If LvFoto.Items.Count = 0 Then
            Nama_Foto = TxtNoFaktur.Text & " 1"
        Else
            xSplit = LvFoto.Items(LvFoto.Items.Count - 1).Text.Split(" ")
            Nama_Foto = TxtNoFaktur.Text & " " & (xSplit(1).Trim + 1)
        End If

        Try
            If bmap_oke IsNot Nothing Then SimpanJpegKompres(bmap_oke, Application.StartupPath & "\" & Nama_Foto & ".jpg", 1024, 80)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Lv = LvFoto.Items.Add(Nama_Foto)
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        Preview.Image = Nothing
    End Sub

    ''' <summary>
    ''' Shows the photo stored for the order, or else its file in the program folder.
    ''' </summary>
    Private Sub LvFoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.Click
        If LvFoto.Items.Count = 0 Then Exit Sub
        Try
            OpenConn()
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            Using DR As SqlDataReader = Open(SQL, False)
                If DR.Read Then
                    Dim oldImg As Image = Preview.Image
                    Preview.Image = New Bitmap(New MemoryStream(CType(DR("foto"), Byte())))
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

    ''' <summary>
    ''' Deletes the photo (row and file) after confirmation.
    ''' </summary>
    Private Sub LvFoto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then Exit Sub
        If MessageBox.Show("Anda yakin akan hapus " & LvFoto.FocusedItem.Text & "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub

        Try
            OpenConn()
            Cmd.Transaction = Cn.BeginTransaction
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()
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
End Class
