' Captures still photos from a video capture device for a service invoice, saves them as JPEG
' files beside the executable, and lets the user view or delete them; it also resets the whole
' service entry screen. KoSoNg fills the device list and disables most buttons, Start opens a
' capture window inside picCapture, Capture copies one frame through the clipboard into bmap_oke
' and Preview, and Add writes that bitmap to disk under a name like "invoice n" and lists it. The
' button enabling enforces the order Start, Capture, Add. The handlers share hHwnd, iDevice,
' bmap_oke, xSplit and SQL with other members of the class. Clicking a listed photo loads it from
' the service_jam_foto table or from disk, and double-clicking deletes it.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtPenerima As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents picCapture As System.Windows.Forms.PictureBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents LvFoto As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnCapture As System.Windows.Forms.Button
    Friend WithEvents LvFinal As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnFinal As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtCariNama As System.Windows.Forms.TextBox
    Friend WithEvents BtnTampil As System.Windows.Forms.Button

    ''' <summary>
    ''' Asks capGetDriverDescriptionA for driver 0, 1, 2 and so on until a call returns false. Each
    ''' success adds one list entry, so a list position equals the driver index later used as
    ''' iDevice. Enumeration stops at the first index that fails.
    ''' </summary>
    Private Sub LoadDeviceList()
        'Mengambil data device pada PC/Laptop
        Dim strName As String = Space(100)
        Dim strVer As String = Space(100)
        Dim bRet As Boolean
        Dim indexDevices As Integer
        indexDevices = 0
        lstDevices.Items.Clear()
        Do
            bRet = capGetDriverDescriptionA(indexDevices, strName, 100, strVer, 100)
            If (bRet) Then
                lstDevices.Items.Add(strName.Trim)
            End If
            indexDevices += 1
        Loop While (bRet)
    End Sub

    ''' <summary>
    ''' Builds the capture window as a visible child of picCapture and connects it to driver
    ''' iDevice. On success it turns on scaled preview and resizes the window to fit picCapture. On
    ''' failure it destroys the window and leaves Capture disabled.
    ''' </summary>
    Private Sub OpenPreviewWindow()
        Dim iHeight As Integer
        Dim iWidth As Integer
        iHeight = picCapture.Height
        iWidth = picCapture.Width
        Dim iHandle As Integer = picCapture.Handle.ToInt32
        'Perintah Capture Video juga memerlukan berbagai parameter,
        'yaitu index, Panjang, Lebar dan Origin of The Capture Window
        hHwnd = capCreateCaptureWindowA(iDevice, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)
        'Device akan terkoneksi ke program yang telah
        'dipasang pada perintah tersebut.
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then
            'Memberikan Perintah terhadap kelas, device, menu
            'dan juga Window yang telah dibuat.
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            ' Preview rate is in milliseconds per frame, so 66 gives roughly 15 frames a second.
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            'Resize preview window
            SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, picCapture.Width, picCapture.Height, SWP_NOMOVE Or SWP_NOZORDER)
            ' Only Capture and Stop are usable while previewing, and Add stays off until a frame
            ' has been grabbed.
            BtnCapture.Enabled = True
            BtnStop.Enabled = True
            BtnStart.Enabled = False
            BtnAdd.Enabled = False
        Else
            'Terjadi Kesalahan, menghapus window yang
            'telah dibuat
            DestroyWindow(hHwnd)
            'Menon-akifkan Tombol
            BtnCapture.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Disconnects the driver before destroying the window, using the hHwnd and iDevice of the last
    ''' opened preview.
    ''' </summary>
    Private Sub ClosePreviewWindow()
        'Memutuskan secara paksa Device dari Program
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        'Menghapus Window
        DestroyWindow(hHwnd)
    End Sub

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        ' Photos are named after the invoice number, so a preview cannot start without one.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        End If
        ' KoSoNg preselects index 0 when devices exist, so this is the selected driver's index.
        iDevice = lstDevices.SelectedIndex
        'Menghilangkan Prefiew Window Screen Sebelumnya
        DestroyWindow(hHwnd)
        'Memanggil Prosedur Pembuatan Window
        OpenPreviewWindow()
    End Sub

    ''' <summary>
    ''' Returns to the idle state in which only Start is enabled.
    ''' </summary>
    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        ClosePreviewWindow()
        BtnCapture.Enabled = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False
    End Sub

    Private Sub BtnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCapture.Click
        ' Cleared first so that a capture leaving no bitmap on the clipboard leaves nothing for
        ' Add to save.
        bmap_oke = Nothing
        ' The driver copies the current preview frame to the clipboard, which is read back just
        ' below.
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)
        Dim iData As IDataObject
        Dim oData As Image
        iData = Clipboard.GetDataObject()
        ' If the clipboard holds no bitmap, the preview stays open and the buttons are unchanged.
        If iData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            oData = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Bitmap)
            bmap_oke = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Bitmap)

            Preview.Image = oData 'Menampilkan Hasil Pada Preview Image
            'Menutup Window Preview
            ClosePreviewWindow()

            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            ' The preview window is already closed here, so the next step is either Add or a new
            ' Start.
            BtnAdd.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Builds the next photo name from the invoice number and a running number, saves the captured
    ''' bitmap as a JPEG, and lists the name. A failed save shows the error and leaves the list and
    ''' buttons as they were.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        Dim Save_jpg As String = ""
        Dim SSJ As String

        ' Example: for invoice SJ001 with an empty list the name is "SJ001 1". If the last item is
        ' "SJ001 3", the text after the space is "3", 3 + 1 gives 4, and the name becomes "SJ001
        ' 4".
        If LvFoto.Items.Count = 0 Then
            'CekJumlah foto pertama kali disupload
            Save_jpg = TxtNoFaktur.Text & " " & (LvFoto.Items.Count + 1)
        Else
            'Merujuk dari Foto ke-1 sama dengan no_faktur urut
            SSJ = LvFoto.Items(LvFoto.Items.Count - 1).Text
            ' The number continues from the last listed item, not from the highest one.
            xSplit = SSJ.Split(CChar(" "))
            Save_jpg = TxtNoFaktur.Text & " " & (xSplit(1).Trim + 1)
        End If

        Try
            If bmap_oke IsNot Nothing Then
                bmap_oke.Save(Application.StartupPath & "\" & Save_jpg & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' The listed name is the file name without ".jpg", which the click and double-click
        ' handlers rebuild into a path.
        Lv = LvFoto.Items.Add(Save_jpg)

        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False

        Preview.Image = Nothing

    End Sub

    ''' <summary>
    ''' Splits the focused name into invoice and photo number and looks up the stored image for this
    ''' company. Stored bytes take precedence over the JPEG on disk, and the preview is cleared when
    ''' neither exists.
    ''' </summary>
    Private Sub LvFoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.Click
        If LvFoto.Items.Count = 0 Then Exit Sub
        Try
            OpenConn()
            xSplit = LvFoto.FocusedItem.Text.Split(CChar(" "))
            ' Single quotes are doubled so the values stay inside their SQL string literals.
            SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
            SQL += "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            Dim Dr As SqlDataReader = OpenTrans(SQL, False)
            Using Dr
                If Dr.Read Then
                    Dim ByteIMG As Byte() = Nothing
                    ByteIMG = Dr("foto")
                    ' The stream is left open because a Bitmap built from a stream reads from it
                    ' for the Bitmap's lifetime.
                    Dim Memory As New MemoryStream(ByteIMG)
                    Dim IMG As New Bitmap(Memory)
                    Preview.Image = IMG
                Else
                    If File.Exists((Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg")) Then
                        Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
                    Else
                        Preview.Image = Nothing
                    End If
                End If
            End Using
            ' The connection is closed on both the success and the error path.
            CloseConn()
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes the photo's database row in a transaction before
    ''' removing its JPEG file and list item.
    ''' </summary>
    Private Sub LvFoto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then Exit Sub

        Dim xKonf As String
        xKonf = MessageBox.Show("Anda yakin akan hapus " & LvFoto.FocusedItem.Text & "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' The dialog result is kept as text, and the No values of DialogResult and MsgBoxResult
        ' are both 7, so this check matches the No button.
        If xKonf = MsgBoxResult.No Then
            Exit Sub
        End If

        Try
            OpenConn()
            ' The delete runs in a transaction on the shared connection and is committed before
            ' the connection is closed.
            Cmd.Transaction = Cn.BeginTransaction

            xSplit = LvFoto.FocusedItem.Text.Split(CChar(" "))
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
            SQL += "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()

            CloseConn()

            Dim fotoPath As String = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
            ' Errors from deleting the file are ignored, so a missing or locked file does not stop
            ' the list item from being removed.
            Try
                If File.Exists(fotoPath) Then File.Delete(fotoPath)
            Catch
            End Try

            ' If the database delete fails, the catch block runs instead and the item stays
            ' listed.
            LvFoto.FocusedItem.Remove()
            Preview.Image = Nothing
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Positions two overlaid lists, makes both picture boxes stretch their images, and resets the
    ''' form through KoSoNg.
    ''' </summary>
    Private Sub Service_Jam_Ditinggal_Selesai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LBarang.Location = New System.Drawing.Point(33, 71)
        LvFinal.Location = New System.Drawing.Point(12, 12)

        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage

        KoSoNg()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' Resets every input, list and button on the form to its empty state. It reads payment groups
    ''' and the server date over one connection that is opened and closed within this method.
    ''' </summary>
    Private Sub KoSoNg()

        LoadDeviceList()
        FlagPO = False

        If lstDevices.Items.Count > 0 Then
            BtnStart.Enabled = True
            lstDevices.SelectedIndex = 0
            BtnStart.Enabled = True
        Else
            ' The placeholder keeps the list from looking empty, and Start is disabled so the
            ' placeholder is never used as a driver index.
            lstDevices.Items.Add("No Capture Device")
            BtnStart.Enabled = False
        End If

        picCapture.Image = Nothing
        Preview.Image = Nothing
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False

        LvService.Columns(0).Width = 100
        LvService.Columns(1).Width = 90
        LvService.Columns(2).Width = 250
        LvService.Columns(3).Width = 100
        LvService.Columns(4).Width = 90
        LvService.Columns(5).Width = 320
        ' A zero width hides the column while keeping its data available in the items.
        LvService.Columns(6).Width = 0

        LvFinal.Columns(0).Width = 125
        LvFinal.Columns(1).Width = 240
        LvFinal.Items.Clear()
        LvFinal.Visible = False

        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False

        LvKet.Columns(0).Width = 370
        LvKet.Columns(1).Width = 110

        ' Opened here because GetServerDate and the payment group query below run before
        ' CloseConn.
        OpenConn()
        TxtCariNama.Text = ""
        LvService.Items.Clear()

        TabControl1.SelectedTab = TabPage1

        TglFaktur.Value = GetServerDate()
        ' Only user level "1" may type the invoice number directly.
        If UserLevel = "1" Then
            TxtNoFaktur.ReadOnly = False
        Else
            TxtNoFaktur.ReadOnly = True
        End If

        LvKet.Items.Clear()

        TxtNoFaktur.Text = ""
        TxtKategori.Text = ""
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtTeknisi.Text = ""
        TxtNilai.Text = "0"
        TxtTotalBJ.Text = "0"

        TxtNamaBarang.Text = ""
        TxtScanBarang.Text = ""
        TxtKodeBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = "0"
        TxtSTBarang.Text = "0"
        TxtSTJasa.Text = "0"
        TxtHJualBarang.ReadOnly = True

        CmbGaransi.Items.Clear()
        CmbGaransi.Items.Add("0")
        CmbGaransi.Items.Add("3")
        CmbGaransi.Items.Add("6")
        CmbGaransi.Items.Add("12")
        CmbGaransi.Items.Add("24")
        ' Selects the first choice, "0", and the date picker below stays disabled.
        CmbGaransi.SelectedIndex = 0

        TglGaransi.Value = GetServerDate()
        TglGaransi.Enabled = False

        LBarang.Columns(0).Width = 60
        LBarang.Columns(1).Width = 75
        LBarang.Columns(2).Width = 122
        LBarang.Columns(3).Width = 72
        LBarang.Columns(4).Width = 131
        LBarang.Columns(5).Width = 77
        LBarang.Columns(6).Width = 77
        LBarang.Columns(7).Width = 55
        LBarang.Columns(8).Width = 79
        LBarang.Columns(9).Width = 0
        LBarang.Columns(10).Width = 0
        LBarang.Visible = False

        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        LvJam.Items.Clear()

        LJual.Columns(0).Width = 240
        LJual.Columns(1).Width = 140
        LJual.Columns(2).Width = 87
        LJual.Columns(3).Width = 41
        LJual.Columns(4).Width = 76
        LJual.Columns(5).Width = 90
        LJual.Columns(6).Width = 60
        LJual.Columns(7).Width = 0
        LJual.Columns(8).Width = 60
        LJual.Columns(9).Width = 80
        LJual.Items.Clear()

        LvFoto.Items.Clear()

        TxtTotal.Text = "0"
        TxtSTBarang.Text = "0"
        TxtSTJasa.Text = "0"
        TxtTBJ.Text = "0"
        TxtBayar.Text = "0"
        TxtTSisa.Text = "0"
        TxtDP.Text = "0"

        CmbGCB.Items.Clear()
        ' Fills the payment group choices for this company, sorted by code.
        SQL = "Select kode_group from cara_bayar_group where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by kode_group"
        Using Dr As SqlDataReader = Open(SQL, False)
            While Dr.Read
                CmbGCB.Items.Add(Dr.Item("kode_group"))
            End While
        End Using
        CmbCB.Items.Clear()

        TxtCBJlh.Text = "0"
        TxtCharge.Text = "0"
        TxtTotal.Text = "0"
        TxtNoTrace.Text = "-"

        LCB.Items.Clear()
        LCB.Columns(0).Width = 150
        LCB.Columns(1).Width = 80
        LCB.Columns(2).Width = 80
        LCB.Columns(3).Width = 120
        LCB.Columns(4).Width = 0
        LCB.Columns(5).Width = 0
        LCB.Columns(6).Width = 100
        LCB.Columns(7).Width = 0
        CloseConn() 'Menutup Koneksi Ke Server

        BtnHapus.Enabled = False

        ' The finish and pickup date pickers can only be changed by users who hold this
        ' permission.
        If Grant_Oto("UBAH TANGGAL SELESAI DAN TANGGAL AMBIL", False) = False Then
            TglSelesai.Enabled = False
            TglAmbil.Enabled = False
        Else
            TglSelesai.Enabled = True
            TglAmbil.Enabled = True
        End If

        ' Both dates start equal to the invoice date, which was taken from the server above.
        TglSelesai.Value = TglFaktur.Value
        TglAmbil.Value = TglFaktur.Value

        ChkSelesai.Checked = False
        ChkAmbil.Checked = False
        ChkSelesai.Enabled = True

        CmbHilang.Items.Clear()
        ' The empty first entry, selected below, stands for no special pickup case.
        CmbHilang.Items.Add("")
        CmbHilang.Items.Add("Nota Hilang")
        CmbHilang.Items.Add("Pengambilan Service Diwakilkan")
        CmbHilang.Items.Add("Nota Hilang & Pengambilan Diwakilkan")
        CmbHilang.SelectedIndex = 0

        TxtPenerima.Text = ""

    End Sub

End Class
