' Lists finished watch-service orders that still lack a completion or pickup date, and takes
' photos for the chosen order from a video capture device. BtnCari builds a filtered query into
' LService. Picking a row copies its invoice number into TxtNoFaktur and runs TxtNoFaktur_Leave.
' The photo flow runs in order: Start opens a preview for the chosen device, Capture pulls one
' frame into bmap_oke and Preview, and Add saves it as a JPEG in the startup folder named
' "<invoice> <n>" and lists it in LvFoto. Delete and view split that name on its space, so the
' name must keep that shape.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Partial Public Class Service_Jam_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the driver-disconnect message for the device in iDevice, then destroys the capture
    ''' window. Stop and a successful Capture both call this, so the device is released before Start
    ''' can open it again.
    ''' </summary>
    Private Sub ClosePreviewWindow()
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        DestroyWindow(hHwnd)
    End Sub
    ''' <summary>
    ''' An invoice number is required before a preview starts, because every captured photo is named
    ''' after it.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LService.Focus()
            Exit Sub
        End If
        ' The device index is read from the list when the button is pressed. The current window
        ' handle is destroyed before OpenPreviewWindow runs, so an earlier preview is not left
        ' open.
        iDevice = lstDevices.SelectedIndex
        DestroyWindow(hHwnd)
        OpenPreviewWindow()
    End Sub
    ''' <summary>
    ''' Disconnects the device and returns the buttons to the state where only Start can be used.
    ''' </summary>
    Private Sub BtnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        ClosePreviewWindow()
        BtnCapture.Enabled = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Moves one frame through the clipboard. The capture window is told to copy its current frame,
    ''' then the clipboard is read back as a bitmap.
    ''' </summary>
    Private Sub BtnCapture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCapture.Click
        Dim MyImage As System.Drawing.Image
        Dim MyData As IDataObject
        ' bmap_oke is cleared first, so a capture that yields no bitmap leaves nothing for Add to
        ' save.
        bmap_oke = Nothing
        MyData = Nothing
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)
        'EditCopy
        MyData = Clipboard.GetDataObject
        ' If the clipboard holds no bitmap, nothing else happens: the preview stays open and the
        ' buttons keep their state.
        If (MyData.GetDataPresent(GetType(System.Drawing.Bitmap))) Then
            MyImage = DirectCast(MyData.GetData(GetType(System.Drawing.Bitmap)), System.Drawing.Bitmap)
            ' bmap_oke is the image Add will write to disk, and Preview shows the same frame to
            ' the user.
            bmap_oke = CType(MyData.GetData(GetType(Bitmap)), Image)
            Preview.Image = MyImage
            ' The preview is closed after a good frame, so Start must be pressed again before the
            ' next photo.
            ClosePreviewWindow()
            BtnCapture.Enabled = False
            BtnStop.Enabled = False
            BtnStart.Enabled = True
            BtnAdd.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the next photo name from the invoice number and the number on the last list item,
    ''' saves the captured image under that name, then adds the name to LvFoto.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur belum dipilih!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LService.Focus()
            Exit Sub
        End If
        Dim isi As String = ""
        ' Worked example with invoice SJ01. An empty list gives "SJ01 1". If the last item is
        ' "SJ01 3", splitting on the space yields "3", and 3+1 gives "SJ01 4". The number comes
        ' from the last item only, not from the highest one.
        If LvFoto.Items.Count = 0 Then
            isi = TxtNoFaktur.Text & " " & LvFoto.Items.Count + 1
        Else
            Dim td As String = ""
            td = LvFoto.Items(LvFoto.Items.Count - 1).Text
            xSplit = td.Split(" ")
            ' CDbl needs the part after the space to be numeric; otherwise it throws before
            ' anything is saved.
            isi = TxtNoFaktur.Text & " " & CDbl(xSplit(1).Trim) + 1
        End If
        Try
            ' When nothing was captured, no file is written, but the name is still added to the
            ' list below.
            If bmap_oke IsNot Nothing Then
                bmap_oke.Save(Application.StartupPath & "\" & isi & ".jpg", ImageFormat.Jpeg)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        ' After adding, Preview is cleared and Add stays disabled until another frame is captured.
        Lv = LvFoto.Items.Add(isi)
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        Preview.Image = Nothing
    End Sub
    ''' <summary>
    ''' Deletes the focused photo after a Yes/No confirmation: first its database row, then its
    ''' local JPEG, then the list item.
    ''' </summary>
    Private Sub LvFoto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.DoubleClick
        If LvFoto.Items.Count = 0 Then Exit Sub
        Dim xmsg As String = MessageBox.Show("Anda yakin akan hapus " & LvFoto.FocusedItem.Text & "?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If xmsg = vbNo Then Exit Sub
        Dim Lisi As String
        Try
            ' The row is found by company, invoice (text before the space) and photo number (text
            ' after the space). The delete is committed before the file is touched.
            OpenConn()
            Cmd.Transaction = Cn.BeginTransaction
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Delete From Service_Jam_Foto Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            Cmd.Transaction.Commit()
            CloseConn()
            ' The local file is removed only after the commit. If the database step throws, the
            ' catch closes the connection and leaves the file and list item in place.
            Lisi = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
            If File.Exists(Lisi) Then File.Delete(Lisi)
            ' Once the item is removed, the next Add numbers from whichever item is now last in
            ' the list.
            LvFoto.FocusedItem.Remove()
            Preview.Image = Nothing
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The caption "&amp;Simpan", which Kosong sets, selects the mode. In that state the photo is
    ''' shown from its local file. In any other state the stored foto column is loaded first,
    ''' falling back to the local file, and Preview is cleared if neither exists.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvFoto.SelectedIndexChanged
        If LvFoto.Items.Count = 0 Then Exit Sub
        If BtnSimpan.Text = "&Simpan" Then
            Preview.ImageLocation = Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg"
        Else
            Try
                OpenConn()
                xSplit = LvFoto.FocusedItem.Text.Split(" ")
                SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & Replace(xSplit(0).Trim, "'", "''") & "' and no_urut_foto = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
                ' The foto bytes are wrapped in a MemoryStream and decoded into a Bitmap. The
                ' stream is not disposed here, and a GDI+ Bitmap built from a stream needs that
                ' stream for as long as the image is used.
                Using RdFoto As SqlDataReader = OpenTrans(SQL, False)
                    If RdFoto.Read Then
                        Dim bimage As Byte() = Nothing
                        Dim BitMap As Bitmap
                        bimage = CType(RdFoto("foto"), Byte())
                        Dim ms As New IO.MemoryStream(bimage)
                        BitMap = New Bitmap(ms)
                        Preview.Image = BitMap
                    Else
                        If File.Exists(Application.StartupPath & "\" & LvFoto.FocusedItem.Text & ".jpg") Then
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
    ''' Puts focus back on the service list each time the form becomes active.
    ''' </summary>
    Private Sub Service_Jam_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Both picture boxes stretch images to fit, then Kosong resets the whole form.
    ''' </summary>
    Private Sub Service_Jam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage
        Kosong()
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively and sets ReadOnly on TextBoxes at any depth. Other
    ''' controls with children are searched further; a TextBox's own children are not.
    ''' </summary>
    Private Sub SetAllTextBoxesReadOnly(ByVal container As Control, ByVal SetAsReadOnly As Boolean)
        Dim ctrl As Control
        For Each ctrl In container.Controls
            If TypeOf ctrl Is TextBox Then
                DirectCast(ctrl, TextBox).ReadOnly = SetAsReadOnly
            ElseIf ctrl.HasChildren Then
                SetAllTextBoxesReadOnly(ctrl, SetAsReadOnly)
            End If
        Next ctrl
    End Sub

    ''' <summary>
    ''' The flag is written to Enabled, not to a read-only setting, so passing False disables every
    ''' ComboBox found. Kosong passes False.
    ''' </summary>
    Private Sub SetAllComboBoxesReadOnly(ByVal container As Control, ByVal SetAsReadOnly As Boolean)
        Dim ctrl As Control
        For Each ctrl In container.Controls
            If TypeOf ctrl Is ComboBox Then
                DirectCast(ctrl, ComboBox).Enabled = SetAsReadOnly
            ElseIf ctrl.HasChildren Then
                SetAllComboBoxesReadOnly(ctrl, SetAsReadOnly)
            End If
        Next ctrl
    End Sub
    ''' <summary>
    ''' Same recursive walk for DateTimePickers, with the flag written to Enabled.
    ''' </summary>
    Private Sub SetAllDateTimePickersReadOnly(ByVal container As Control, ByVal SetAsReadOnly As Boolean)
        Dim ctrl As Control
        For Each ctrl In container.Controls
            If TypeOf ctrl Is DateTimePicker Then
                DirectCast(ctrl, DateTimePicker).Enabled = SetAsReadOnly
            ElseIf ctrl.HasChildren Then
                SetAllDateTimePickersReadOnly(ctrl, SetAsReadOnly)
            End If
        Next ctrl
    End Sub

    ''' <summary>
    ''' Resets the form to its starting state. It refills the device list and the lookup combos from
    ''' the database, clears all grids and totals, and sets field access by user level.
    ''' </summary>
    Private Sub Kosong()
        LoadDeviceList()
        ' When no device is listed, a placeholder text item is added and Start is disabled, so the
        ' placeholder can never be opened as a device.
        If lstDevices.Items.Count > 0 Then
            BtnStart.Enabled = True
            lstDevices.SelectedIndex = 0
            BtnStart.Enabled = True
        Else
            lstDevices.Items.Add("No Capture Device")
            BtnStart.Enabled = False
        End If
        picCapture.Image = Nothing
        Preview.Image = Nothing
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        LService.Columns(0).Width = 88
        LService.Columns(1).Width = 71
        LService.Columns(2).Width = 200
        LService.Columns(3).Width = 300
        LService.Columns(4).Width = 400
        LService.Columns(5).Width = 400
        LvFoto.Columns(0).Width = 120
        LvFoto.Items.Clear()
        ChkTgl.Checked = False
        Tgl1.Enabled = False : Tgl2.Enabled = False
        ' Both filter dates and the invoice date start from the server's date rather than the
        ' local clock.
        Tgl1.Value = GetServerDate()
        Tgl2.Value = Tgl1.Value
        ChkParam.Checked = False
        CmbParam.Enabled = False : TxtValue.ReadOnly = True
        ' These entries are column names that BtnCari puts directly into its SQL. Index 1 (Nama)
        ' is applied to the customers table, and every other entry to service_jam, so the order
        ' matters.
        CmbParam.Items.Clear()
        CmbParam.Items.Add("Kode_Customer")
        CmbParam.Items.Add("Nama")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")
        CmbParam.Items.Add("Kode_Barang")
        CmbParam.Items.Add("Kondisi")
        CmbParam.Items.Add("Permintaan")
        CmbParam.SelectedIndex = 1
        TxtValue.Text = ""
        TabControl1.SelectedTab = TabPage5
        TglFaktur.Value = Tgl1.Value
        TxtNoFaktur.Text = ""
        ChkSelesai.Checked = False
        ChkAmbil.Checked = False
        TglSelesai.Enabled = False
        TglAmbil.Enabled = False
        ' One connection serves the four lookup loads that follow and is closed after the grids
        ' are reset.
        OpenConn()
        CmbKCust.Items.Clear()
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using Rd As SqlDataReader = Open(SQL, False)
            While Rd.Read
                CmbKCust.Items.Add(Rd("kode_kategori"))
            End While
        End Using
        CmbKCust.SelectedIndex = -1 : TxtKdCust.Text = "" : TxtNamaCust.Text = "" : TxtAcc.Text = ""
        TxtAlamat.Text = "" : TxtKota.Text = "" : TglLahir.Value = Now.Date : TxtHP.Text = ""
        CmbJenis.Items.Clear()
        SQL = "select kode_jenis from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis"
        Using Rd As SqlDataReader = Open(SQL, False)
            While Rd.Read
                CmbJenis.Items.Add(Rd("kode_jenis"))
            End While
        End Using
        CmbJenis.SelectedIndex = -1 : CmbMerk.SelectedIndex = -1 : TxtKdBarang.Text = "" : TxtWarnaDial.Text = ""
        TxtJenisTali.Text = "" : TxtWarnaTali.Text = ""
        CmbGaransi.Items.Clear()
        CmbGaransi.Items.Add("YA") : CmbGaransi.Items.Add("TIDAK")
        CmbGaransi.SelectedIndex = -1
        TxtGaransi.Text = "0"
        CmbTeknisi.Items.Clear()
        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' order by kode_teknisi"
        Using Rd As SqlDataReader = Open(SQL, False)
            While Rd.Read
                CmbTeknisi.Items.Add(Rd("kode_teknisi"))
            End While
        End Using
        CmbTeknisi.SelectedIndex = -1 : TxtKondisi.Text = "" : TxtPermintaan.Text = ""
        LJual.Items.Clear()
        LJual.Columns(0).Width = 325 : LJual.Columns(1).Width = 136 : LJual.Columns(2).Width = 107
        LJual.Columns(3).Width = 38 : LJual.Columns(4).Width = 60 : LJual.Columns(5).Width = 82
        ' A width of zero hides column 6 while keeping its values available.
        LJual.Columns(6).Width = 0
        LJual.Items.Clear()
        TxtSTBarang.Text = "0"
        LJasa.Columns(0).Width = 299 : LJasa.Columns(1).Width = 166 : LJasa.Columns(2).Width = 74
        LJasa.Columns(3).Width = 42 : LJasa.Columns(4).Width = 72 : LJasa.Columns(5).Width = 83
        LJasa.Items.Clear()
        CmbGCB.Items.Clear()
        SQL = "Select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using Rd As SqlDataReader = Open(SQL, False)
            While Rd.Read
                CmbGCB.Items.Add(Rd("kode_group"))
            End While
        End Using
        CmbCB.Items.Clear()
        TxtCBJlh.Text = "0" : TxtCharge.Text = "0" : TxtTotal.Text = "0"
        LCB.Items.Clear()
        LCB.Columns(0).Width = 334 : LCB.Columns(1).Width = 126 : LCB.Columns(2).Width = 116
        ' Columns 4 to 6 of LCB are hidden the same way.
        LCB.Columns(3).Width = 102 : LCB.Columns(4).Width = 0 : LCB.Columns(5).Width = 0 : LCB.Columns(6).Width = 0
        TxtSTJasa.Text = "0" : TxtGTotal.Text = "0" : TxtTBJ.Text = "0" : TxtTDP.Text = "0" : TxtTSisa.Text = "0"
        ' This caption works as the mode flag that LvFoto_SelectedIndexChanged checks.
        BtnSimpan.Text = "&Simpan" : BtnCetak.Enabled = False
        CloseConn()
        ' Order matters here. Every TextBox becomes read-only and every combo and date picker is
        ' disabled first, then the payment controls are turned back on one by one. Reversing the
        ' steps would undo them.
        SetAllTextBoxesReadOnly(Me, True) : SetAllComboBoxesReadOnly(Me, False) : SetAllDateTimePickersReadOnly(Me, False)
        CmbGCB.Enabled = True : CmbCB.Enabled = True : TxtCBJlh.ReadOnly = False
        ' Only user level "1" may type an invoice number directly; other users must pick one from
        ' LService.
        If UserLevel = "1" Then
            TxtNoFaktur.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' The Enter-key handlers that follow pass focus along the filter controls, skipping disabled
    ''' ones, and end at BtnCari.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl1.Enabled Then
                Tgl1.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl2.Enabled Then
                Tgl2.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkParam.Focus()
        End If
    End Sub

    Private Sub ChkParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbParam.Enabled Then
                CmbParam.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtValue.ReadOnly = False Then
                TxtValue.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Checks the filters, then fills LService with matching orders, newest invoice first.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If ChkTgl.Checked Then
            ' A reversed date range is rejected, and both dates are reset to today.
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Exit Sub
            End If
        End If
        ' The typed parameter must match a list entry exactly, because its text becomes a column
        ' name in the query.
        If ChkParam.Checked AndAlso Not CmbParam.Items.Contains(CmbParam.Text) Then
            MessageBox.Show("Parameter tidak valid!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbParam.Focus()
            Exit Sub
        End If
        Try
            OpenConn()
            SQL = "select a.no_faktur,a.tanggal,a.kode_customer,b.nama,a.kode_jenis,a.kode_merk,a.kode_barang,a.kondisi,a.permintaan,a.tgl_selesai "
            SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_customer = b.kode_customer "
            ' Base conditions: completed flag 'Y', a DP value present, completion or pickup date
            ' still missing, the current stock owner in xKodeSO, and batal null.
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.selesai = 'Y' and not a.dp is null and "
            SQL = SQL & "(a.tgl_selesai is null or a.tgl_ambil is null) and a.kode_stock_owner = '" & xKodeSO & "' and a.batal is NULL "
            If ChkTgl.Checked Then
                ' Dates are sent as yyyy-MM-dd, and BETWEEN includes both end days.
                SQL = SQL & "and a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
            End If
            If ChkParam.Checked Then
                ' Example: Kode_Merk with value "abc" adds "and a.Kode_Merk like '%abc%'", while
                ' Nama with the same value targets b.Nama.
                If CmbParam.SelectedIndex = 1 Then
                    SQL = SQL & "and b." & CmbParam.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
                Else
                    SQL = SQL & "and a." & CmbParam.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
                End If
            End If
            SQL = SQL & "order by a.no_faktur desc"
            LService.Items.Clear()
            Using Rd As SqlDataReader = Open(SQL, False)
                While Rd.Read
                    Lv = LService.Items.Add(Rd("no_faktur"))
                    Lv.SubItems.Add(Format(Rd("tanggal"), "yyyy-MM-dd"))
                    Lv.SubItems.Add(Rd("nama") & " [" & Rd("kode_customer") & "]")
                    Lv.SubItems.Add(Rd("kode_jenis") & "|" & Rd("kode_merk") & "|" & Rd("kode_barang"))
                    Lv.SubItems.Add(Rd("kondisi"))
                    Lv.SubItems.Add(Rd("permintaan"))
                    ' Rows that already have a completion date are shaded sky blue; unshaded rows
                    ' are those still missing it.
                    If Not IsDBNull(Rd("tgl_selesai")) Then
                        Lv.BackColor = Color.SkyBlue
                    End If
                End While
            End Using
            CloseConn()
        Catch ex As Exception
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking disables both dates and resets them to today, so a later re-check starts from the
    ''' current date.
    ''' </summary>
    Private Sub ChkTgl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked Then
            Tgl1.Enabled = True : Tgl2.Enabled = True
        Else
            Tgl1.Enabled = False : Tgl2.Enabled = False
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Unchecking also clears the chosen parameter and value, so no stale filter carries over.
    ''' </summary>
    Private Sub ChkParam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkParam.CheckedChanged
        If ChkParam.Checked Then
            CmbParam.Enabled = True : TxtValue.ReadOnly = False
        Else
            CmbParam.Enabled = False : TxtValue.ReadOnly = True
            CmbParam.SelectedIndex = -1
            TxtValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen invoice into TxtNoFaktur and runs TxtNoFaktur_Leave directly, passing the
    ''' list as sender, so choosing a row loads the order without leaving the text box.
    ''' </summary>
    Private Sub LService_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LService.SelectedIndexChanged
        If LService.Items.Count = 0 Then
            Exit Sub
        End If
        TxtNoFaktur.Text = LService.FocusedItem.Text
        TxtNoFaktur_Leave(LService, e)
    End Sub
    ''' <summary>
    ''' Enter in the invoice box moves focus to the customer category combo.
    ''' </summary>
    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
            Exit Sub
        End If
    End Sub
End Class
