' Runs webcam capture of photos for a service invoice and resets the invoice entry form.
' BtnStart_Click opens a capture window inside picCapture. BtnCapture_Click copies the current
' frame through the clipboard into bmap_oke and Preview, then closes the capture window.
' BtnAdd_Click saves bmap_oke as a JPEG in the startup folder and lists it in LvFoto. Each photo
' is named "<invoice number> <sequence>", and the viewing and delete handlers split that name on
' the space to rebuild the database key and the file path. KoSoNg does a full reset that also
' reloads the device list, the lookup combos and a new invoice number. KoSoNg1 clears the same
' fields without those reloads.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a 640x480 child capture window and connects driver iDevice to it. On success it
    ''' starts a scaled preview and shrinks the window to picCapture's size. On failure it destroys
    ''' the window and only Capture is disabled, so the other buttons keep their earlier states.
    ''' </summary>
    Private Sub OpenPreviewWindow()
        Dim iHeight As Integer = picCapture.Height
        Dim iWidth As Integer = picCapture.Width
        Dim hHwndC As Integer = picCapture.Handle.ToInt32

        'Open Preview window in picturebox
        hHwnd = capCreateCaptureWindowA(iDevice, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)

        'Connect to device
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then

            'Set the preview scale
            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            'Set the preview rate (ms)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)

            'Start previewing the image
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            'Resize window to fit in picturebox
            SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, _
                  picCapture.Width, picCapture.Height, _
                  SWP_NOMOVE Or SWP_NOZORDER)

            ' Add is disabled while previewing, so the user must grab a new frame before saving
            ' one.
            btnCapture.Enabled = True
            btnStop.Enabled = True
            BtnStart.Enabled = False
            BtnAdd.Enabled = False
        Else
            'Error connecting to device close window
            DestroyWindow(hHwnd)
            btnCapture.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Called by Stop and after every successful capture, so the preview never keeps running once a
    ''' frame has been taken.
    ''' </summary>
    Private Sub ClosePreviewWindow()
        'Disconnect from device
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        'Close preview window
        DestroyWindow(hHwnd)
    End Sub

    ''' <summary>
    ''' The invoice number is required here because BtnAdd_Click builds the photo file name from it.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        ' When KoSoNg finds no devices, it adds a placeholder entry and disables Start, so the
        ' placeholder's index never reaches iDevice.
        iDevice = lstDevices.SelectedIndex 'Set image capture device
        DestroyWindow(hHwnd) 'Destroy preview window incase it was already running

        OpenPreviewWindow()
    End Sub

    ''' <summary>
    ''' Stops the preview and returns the buttons to the state where only Start is available. Add is
    ''' left unchanged, so a frame already captured can still be added.
    ''' </summary>
    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click

        ClosePreviewWindow()

        btnCapture.Enabled = False 'Diable capture button
        BtnStart.Enabled = True
        btnStop.Enabled = False


    End Sub


    ''' <summary>
    ''' bmap_oke is cleared first, so a capture that yields no bitmap leaves nothing for Add to
    ''' save. In that case the buttons stay as they are and the preview keeps running.
    ''' </summary>
    Private Sub BtnCapture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCapture.Click

        Dim image As Image

        bmap_oke = Nothing

        ' WM_CAP_EDIT_COPY puts the current frame on the system clipboard, replacing whatever the
        ' clipboard held.
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)

        'Put image into Picturebox
        Dim iData As IDataObject
        iData = Clipboard.GetDataObject()

        If iData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            image = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Image)

            ' bmap_oke is the image BtnAdd_Click saves. Preview only displays the frame.
            bmap_oke = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Image)

            Preview.Image = image

            ClosePreviewWindow()

            btnCapture.Enabled = False
            btnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Saves the captured frame and lists it under the next sequence number. The number comes from
    ''' the last entry in LvFoto, not from the highest one. Example: with no entries the name is
    ''' "&lt;invoice&gt; 1". If the last entry is "&lt;invoice&gt; 3", xSplit(1) is "3", and "3" + 1
    ''' evaluates numerically to 4, giving "&lt;invoice&gt; 4". The second space-separated token is
    ''' taken as the sequence, so an invoice number that contains a space would break this.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnAdd.Click
        Dim Nama_Foto As String

        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        Nama_Foto = ""
        If LvFoto.Items.Count = 0 Then
            Nama_Foto = TxtNoFaktur.Text + " " + CType(LvFoto.Items.Count + 1, String)
        Else
            Dim oke As String = LvFoto.Items(LvFoto.Items.Count - 1).Text
            xSplit = oke.Split(" ")
            Nama_Foto = TxtNoFaktur.Text + " " + CType(xSplit(1).Trim + 1, String)
        End If

        Try
            ' If bmap_oke is Nothing, the save is skipped but the name is still added to LvFoto
            ' below.
            If Not bmap_oke Is Nothing Then bmap_oke.Save(Application.StartupPath + "\" + Nama_Foto + ".jpg", Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            ' A failed save exits before the list entry is added, so LvFoto and the files on disk
            ' stay in step.
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Lv = LvFoto.Items.Add(Nama_Foto)

        ' Resetting the buttons forces the next photo to go through Start and Capture again.
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False

        Preview.Image = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the focused photo after confirmation. The row in Service_Jam_Foto is deleted by
    ''' company, invoice part and sequence part. The local JPEG and the list entry are removed only
    ''' after the commit succeeds. Any exception closes the connection, shows the message and leaves
    ''' the list entry in place.
    ''' </summary>
    Private Sub LvFoto_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then Exit Sub

        ' The DialogResult is held as a string and compared with MsgBoxResult.No by implicit
        ' conversion. Both enums use the same value for No, and any other answer continues.
        Dim _msg As String = MessageBox.Show("Anda yakin akan hapus " + LvFoto.FocusedItem.Text + "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If _msg = MsgBoxResult.No Then Exit Sub

        Try
            OpenConn()
            ' The delete runs in a transaction started on Cn and attached to Cmd, and is committed
            ' before any local file is touched.
            Cmd.Transaction = Cn.BeginTransaction

            ' Token 0 is the invoice number and token 1 is the sequence, matching the name built
            ' in BtnAdd_Click.
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" + KodePerusahaan + "' and "
            SQL = SQL + "no_faktur = '" + xSplit(0).Trim.Replace("'", "''") + "' and no_urut_foto = '" + xSplit(1).Trim.Replace("'", "''") + "'"
            ExecuteTrans(SQL, False, -1, "")

            Cmd.Transaction.Commit()
            CloseConn()

            ' The file path is rebuilt exactly as BtnAdd_Click saved it: startup folder, item text
            ' and ".jpg".
            Dim xloc As String = Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg"
            If File.Exists(xloc) Then File.Delete(xloc)

            LvFoto.FocusedItem.Remove()

            Preview.Image = Nothing

        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows the focused photo in Preview. While BtnSimpan reads "&amp;Simpan", the entry is new
    ''' and photos exist only as local files, so the file is loaded from disk. Otherwise the foto
    ''' blob is read from service_jam_foto. If no row exists it falls back to the local file, and
    ''' then to an empty preview.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LvFoto.SelectedIndexChanged
        If LvFoto.Items.Count = 0 Then Exit Sub

        If BtnSimpan.Text = "&Simpan" Then
            Preview.ImageLocation = Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg"
        Else
            Try
                OpenConn()
                xSplit = LvFoto.FocusedItem.Text.Split(" ")
                SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" + KodePerusahaan + "' and "
                SQL = SQL + "no_faktur = '" + xSplit(0).Trim.Replace("'", "''") + "' and no_urut_foto = '" + xSplit(1).Trim.Replace("'", "''") + "'"
                Using Rs As SqlDataReader = OpenTrans(SQL, False)
                    If Rs.Read Then
                        Dim b() As Byte = Nothing
                        b = CType(Rs.Item("foto"), Byte())
                        ' The blob bytes are wrapped in a MemoryStream so a Bitmap can be built
                        ' from them directly, without a temporary file.
                        Dim stmBLOBData As New MemoryStream(b)
                        Dim imgs As Bitmap
                        imgs = New Bitmap(stmBLOBData)

                        Preview.Image = imgs
                    Else
                        If File.Exists(Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg") Then
                            Preview.ImageLocation = Application.StartupPath + "\" + LvFoto.FocusedItem.Text + ".jpg"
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
    ''' Focus returns to RBOld every time the form is activated, not only on first load.
    ''' </summary>
    Private Sub Service_Jam_BT_TJ_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        RBOld.Focus()
    End Sub

    ''' <summary>
    ''' Moves three controls to fixed positions at runtime, sets both picture boxes to stretch, then
    ''' runs the full reset.
    ''' </summary>
    Private Sub Service_Jam_NT_1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Loc As Point

        Loc = New Point(451, 82)
        LCustomer.Location = Loc

        Loc = New Point(20, 69)
        LvKet.Location = Loc

        Loc = New Point(15, 34)
        GroupBox2.Location = Loc

        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage

        KoSoNg()
        RBOld.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables the customer and item-entry controls together as one group.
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
        TxtHarga.Enabled = Param
        LKetBesar.Enabled = Param
    End Sub

    ''' <summary>
    ''' Full reset of the form. It refreshes capture devices, disables every capture button except
    ''' Start, generates a new invoice number from the server date, and reloads the customer
    ''' category, technician and item type lists from the database. It also clears all entry fields
    ''' and lists and puts BtnSimpan back to its "&amp;Simpan" mode.
    ''' </summary>
    Private Sub KoSoNg()
        LoadDeviceList()

        ' With no devices, a placeholder item is listed and Start stays disabled, so no capture
        ' can begin.
        If lstDevices.Items.Count > 0 Then
            BtnStart.Enabled = True
            lstDevices.SelectedIndex = 0 'Select first device     

            BtnStart.Enabled = True
        Else
            lstDevices.Items.Add("No Capture Device")
            BtnStart.Enabled = False

        End If

        ChkPO.Checked = False

        picCapture.Image = Nothing
        Preview.Image = Nothing

        BtnStop.Enabled = False 'Disable stop
        BtnCapture.Enabled = False 'Diable capture
        BtnAdd.Enabled = False

        ' Level "3" users cannot change the date or the invoice number. KoSoNg1 applies a
        ' different rule and locks only the date, for every level except "1".
        If UserLevel = "3" Then
            TglFaktur.Enabled = False
            TxtNoFaktur.Enabled = False
        End If

        ' The number is "SV" + xInitial + six-digit yyMMdd + Get_Last_Number's result. The
        ' 10-character Left(no_faktur,10) filter matches that prefix only when xInitial is two
        ' characters, since "SV" plus yyMMdd is 8.
        TglFaktur.Value = GetServerDate()
        TxtNoFaktur.Text = "SV" + xInitial + Format(TglFaktur.Value, "yyMMdd") + General_Class.Get_Last_Number("service_jam", "no_faktur", 2, _
        "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", _
        "SV" + xInitial + Format(TglFaktur.Value, "yyMMdd"))

        RBNew.Checked = False
        RBOld.Checked = False
        RBNew.Enabled = True
        RBOld.Enabled = True

        GroupBox2.Visible = False

        LblID.Text = ""
        LblNoFak.Text = ""

        Switching(True)

        ' Column 15 is set to width 0, so it holds data without being visible.
        LvHeader.Columns(0).Width = 30
        LvHeader.Columns(1).Width = 130
        LvHeader.Columns(2).Width = 130
        LvHeader.Columns(3).Width = 50
        LvHeader.Columns(4).Width = 150
        LvHeader.Columns(5).Width = 90
        LvHeader.Columns(6).Width = 80
        LvHeader.Columns(7).Width = 70
        LvHeader.Columns(8).Width = 100
        LvHeader.Columns(9).Width = 100
        LvHeader.Columns(10).Width = 80
        LvHeader.Columns(11).Width = 80
        LvHeader.Columns(12).Width = 80
        LvHeader.Columns(13).Width = 200
        LvHeader.Columns(14).Width = 200
        LvHeader.Columns(15).Width = 0

        LvDetail.Columns(0).Width = 250
        LvDetail.Columns(1).Width = 100

        ' A single connection is opened for the three lookup queries below and closed at the end
        ' of this method.
        OpenConn()
        CmbKCust.Items.Clear()

        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" + KodePerusahaan + "' order by kode_kategori"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbKCust.Items.Add(Rs("kode_kategori"))
            Loop
        End Using

        ' Index 1 requires at least two customer categories; with fewer no category is selected.
        If CmbKCust.Items.Count > 1 Then CmbKCust.SelectedIndex = 1 Else CmbKCust.SelectedIndex = -1
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""

        CmbTeknisi.Items.Clear()

        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" + KodePerusahaan + "' order by kode_teknisi"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbTeknisi.Items.Add(Rs("kode_teknisi"))
            Loop
        End Using

        CmbTeknisi.SelectedIndex = -1
        TxtKet.Text = ""
        TabControl1.SelectedTab = TabPage1

        CmbJenis.Items.Clear()

        SQL = "select kode_jenis from jenis_barang where kode_perusahaan = '" + KodePerusahaan + "' order by kode_jenis"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbJenis.Items.Add(Rs("kode_jenis"))
            Loop
        End Using

        CmbJenis.SelectedIndex = -1
        CmbMerk.Items.Clear()
        TxtMerkLain.Text = ""
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""
        ' The strap-type list is fixed and rebuilt on every reset. "-" is the last choice.
        CmbJenisTali.Items.Clear()
        CmbJenisTali.Items.Add("RANTAI")
        CmbJenisTali.Items.Add("KARET")
        CmbJenisTali.Items.Add("KULIT")
        CmbJenisTali.Items.Add("PARASUT")
        CmbJenisTali.Items.Add("KERAMIK")
        CmbJenisTali.Items.Add("RT FIBRE")
        CmbJenisTali.Items.Add("RT KERAMIK")
        CmbJenisTali.Items.Add("FIBRE")
        CmbJenisTali.Items.Add("KAYU")
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""
        LvJam.Items.Clear()
        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        ' Only the list is cleared. JPEG files already saved in the startup folder stay on disk.
        LvFoto.Items.Clear()

        TxtHarga.Text = "0"
        TxtNilai.Text = "0"
        TxtDP.Text = "0"
        TxtSisa.Text = "0"
        LKetBesar.Items.Clear()

        LvKet.Visible = False
        LvKet.Items.Clear()

        ' The "&Simpan" caption doubles as the mode flag that LvFoto_SelectedIndexChanged reads to
        ' pick disk or database.
        BtnSimpan.Text = "&Simpan"

        BtnHapus.Enabled = False
        CmbJenis.Enabled = True
        CmbMerk.Enabled = True
        TxtMerkLain.Enabled = True
        TxtKdBarang.Enabled = True
        TxtWarnaDial.Enabled = True
        CmbJenisTali.Enabled = True
        TxtWarnaTali.Enabled = True
        TxtKondisi.Enabled = True
        TxtPermintaan.Enabled = True
        LvJam.Enabled = True

        LCustomer.Visible = False

        Pic1.Image = Nothing
        CloseConn()

    End Sub

    ''' <summary>
    ''' Lighter reset that clears the same entry fields but keeps the device list, the lookup combos
    ''' and the invoice number. It only clears selections, so CmbKCust falls back to index 1 from
    ''' the items already loaded.
    ''' </summary>
    Private Sub KoSoNg1()
        If UserLevel <> "1" Then TglFaktur.Enabled = False

        RBNew.Checked = False
        RBOld.Checked = False
        RBNew.Enabled = True
        RBOld.Enabled = True

        GroupBox2.Visible = False

        LblID.Text = ""
        LblNoFak.Text = ""

        LvHeader.Columns(0).Width = 30
        LvHeader.Columns(1).Width = 130
        LvHeader.Columns(2).Width = 130
        LvHeader.Columns(3).Width = 50
        LvHeader.Columns(4).Width = 150
        LvHeader.Columns(5).Width = 90
        LvHeader.Columns(6).Width = 80
        LvHeader.Columns(7).Width = 70
        LvHeader.Columns(8).Width = 100
        LvHeader.Columns(9).Width = 100
        LvHeader.Columns(10).Width = 80
        LvHeader.Columns(11).Width = 80
        LvHeader.Columns(12).Width = 80
        LvHeader.Columns(13).Width = 200
        LvHeader.Columns(14).Width = 200
        LvHeader.Columns(15).Width = 0

        LvDetail.Columns(0).Width = 250
        LvDetail.Columns(1).Width = 100

        If CmbKCust.Items.Count > 1 Then CmbKCust.SelectedIndex = 1 Else CmbKCust.SelectedIndex = -1
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""

        CmbTeknisi.SelectedIndex = -1
        TxtKet.Text = ""
        TabControl1.SelectedTab = TabPage1

        CmbJenis.SelectedIndex = -1
        CmbMerk.Items.Clear()
        TxtMerkLain.Text = ""
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""
        CmbJenisTali.Items.Clear()
        CmbJenisTali.Items.Add("RANTAI")
        CmbJenisTali.Items.Add("KARET")
        CmbJenisTali.Items.Add("KULIT")
        CmbJenisTali.Items.Add("PARASUT")
        CmbJenisTali.Items.Add("KERAMIK")
        CmbJenisTali.Items.Add("RT FIBRE")
        CmbJenisTali.Items.Add("RT KERAMIK")
        CmbJenisTali.Items.Add("FIBRE")
        CmbJenisTali.Items.Add("KAYU")
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""
        LvJam.Items.Clear()
        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        LvFoto.Items.Clear()

        TxtHarga.Text = "0"
        TxtNilai.Text = "0"
        TxtDP.Text = "0"
        TxtSisa.Text = "0"
        LKetBesar.Items.Clear()

        LvKet.Visible = False
        LvKet.Items.Clear()

        BtnSimpan.Text = "&Simpan"

        BtnHapus.Enabled = False
        CmbJenis.Enabled = True
        CmbMerk.Enabled = True
        TxtMerkLain.Enabled = True
        TxtKdBarang.Enabled = True
        TxtWarnaDial.Enabled = True
        CmbJenisTali.Enabled = True
        TxtWarnaTali.Enabled = True
        TxtKondisi.Enabled = True
        TxtPermintaan.Enabled = True
        LvJam.Enabled = True

        LCustomer.Visible = False
    End Sub

    ''' <summary>
    ''' Enter moves focus along TglFaktur, TxtNoFaktur, RBOld, then CmbKCust (also from RBNew) and
    ''' TxtNamaCust, following the order of the handlers below.
    ''' </summary>
    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoFaktur.Focus()
        End If
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            RBOld.Focus()
        End If
    End Sub

    Private Sub RBNew_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBNew.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub

    Private Sub RBOld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBOld.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub

    Private Sub CmbKCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNamaCust.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the technician combo moves on to the estimate date.
    ''' </summary>
    Private Sub CmbTeknisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TglEstimasi.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The Down arrow hands focus to the LvKet list so an entry can be picked with the keyboard.
    ''' </summary>
    Private Sub TxtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKet.KeyDown
        If e.KeyCode = Keys.Down Then
            LvKet.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, an empty note sends focus to TxtHarga. In every case TxtKet_Leave is then called
    ''' directly and LvKet is hidden.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKet.Text.Trim.Length = 0 Then
                TxtHarga.Focus()
            End If

            TxtKet_Leave(TxtKet, e)
            LvKet.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter advances through the item fields: type, brand, other brand, item code, dial colour,
    ''' strap type, strap colour, condition and request. The last one submits through ASK.
    ''' </summary>
    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbMerk.Focus()
        End If
    End Sub

    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtMerkLain.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the "Merk Lain" entry that CmbJenis_SelectedIndexChanged always adds first. Only
    ''' that choice makes the free-text brand editable, and any other choice clears it.
    ''' </summary>
    Private Sub CmbMerk_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbMerk.SelectedIndexChanged
        If CmbMerk.SelectedIndex = 0 Then
            TxtMerkLain.ReadOnly = False
        Else
            TxtMerkLain.ReadOnly = True
            TxtMerkLain.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reloads the brands for the chosen item type. "Merk Lain" is added before the query rows, so
    ''' it always stays at index 0.
    ''' </summary>
    Private Sub CmbJenis_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        OpenConn()
        CmbMerk.Items.Clear()
        CmbMerk.Items.Add("Merk Lain")

        SQL = "select kode_merk from merk_barang where kode_perusahaan = '" + KodePerusahaan + "' and kode_jenis = '" + CmbJenis.Text.Replace("'", "''") + "' order by kode_merk"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbMerk.Items.Add(Rs("kode_merk"))
            Loop
        End Using

        CmbMerk.SelectedIndex = -1
    End Sub

    Private Sub TxtMerkLain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMerkLain.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    ''' <summary>
    ''' When the dial colour field is disabled, Enter here submits the item straight away through
    ''' ASK.
    ''' </summary>
    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtWarnaDial.Enabled Then
                TxtWarnaDial.Focus()
            Else
                ASK()
            End If
        End If
    End Sub

    Private Sub TxtWarnaDial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWarnaDial.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenisTali.Focus()
        End If
    End Sub

    Private Sub CmbJenisTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenisTali.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtWarnaTali.Focus()
        End If
    End Sub

    Private Sub TxtWarnaTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWarnaTali.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKondisi.Focus()
        End If
    End Sub

    Private Sub TxtKondisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKondisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPermintaan.Focus()
        End If
    End Sub

    Private Sub TxtPermintaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPermintaan.KeyPress
        If e.KeyChar = Chr(13) Then
            ASK()
        End If
    End Sub

    ''' <summary>
    ''' Moves the item fields into a new LvJam row. It exits at once if LvJam already has a row, so
    ''' this path can enter only one item. The item type and brand are required. Choosing "Merk
    ''' Lain" requires the free-text brand, and any other brand requires an item code.
    ''' </summary>
    Private Sub ASK()
        If LvJam.Items.Count > 0 Then Exit Sub

        Dim xket As String = ""

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        If CmbMerk.SelectedIndex = -1 Then
            MessageBox.Show("Merk barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbMerk.Focus()
            Exit Sub
        End If

        If CmbMerk.SelectedIndex = 0 Then
            If TxtMerkLain.Text.Trim.Length = 0 Then
                MessageBox.Show("Merk lain harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtMerkLain.Focus()
                Exit Sub
            End If
        Else
            If TxtKdBarang.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        End If

        ' The row gets eight columns in LvJam's column order: type, brand, item code, dial colour,
        ' strap type, strap colour, condition and request. The free text is upper-cased, while
        ' combo values are kept as shown.
        Lv = LvJam.Items.Add(CmbJenis.Text)

        If CmbMerk.SelectedIndex = 0 Then
            Lv.SubItems.Add(TxtMerkLain.Text.Trim.ToUpper)
        Else
            Lv.SubItems.Add(CmbMerk.Text)
        End If

        Lv.SubItems.Add(TxtKdBarang.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtWarnaDial.Text.Trim.ToUpper)
        Lv.SubItems.Add(CmbJenisTali.Text)
        Lv.SubItems.Add(TxtWarnaTali.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtKondisi.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtPermintaan.Text.Trim.ToUpper)

        ' Clearing the fields and switching to TabPage2 moves the user on to the notes.
        CmbJenis.SelectedIndex = -1
        CmbMerk.SelectedIndex = -1
        TxtMerkLain.Text = ""
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""
        CmbJenisTali.SelectedIndex = -1
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""

        TabControl1.SelectedTab = TabPage2
        TxtKet.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the same full reset as form load, including a new invoice number and a fresh device
    ''' list.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        KoSoNg()
        RBOld.Focus()
    End Sub

End Class
