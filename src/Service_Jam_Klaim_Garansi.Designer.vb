<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CmbParam = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.LvService = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CetakTandaTerimaBarangKonsumenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnCari = New System.Windows.Forms.Button
        Me.ChkLain = New System.Windows.Forms.CheckBox
        Me.ChkTgl = New System.Windows.Forms.CheckBox
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.LvKet = New System.Windows.Forms.ListView
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.TxtDP = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtGT = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtJnsService = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtTeknisi = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtCustomer = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtTgl = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.LvBrg = New System.Windows.Forms.ListView
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader45 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader46 = New System.Windows.Forms.ColumnHeader
        Me.TxtNoUrut = New System.Windows.Forms.TextBox
        Me.TxtWarnaDial = New System.Windows.Forms.TextBox
        Me.TxtPermintaan = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtMerk = New System.Windows.Forms.TextBox
        Me.TxtKondisi = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TxtWarnaTali = New System.Windows.Forms.TextBox
        Me.TxtJenis = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtCabang = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtJnsTali = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.LvKlaimDetails = New System.Windows.Forms.ListView
        Me.ColumnHeader51 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader52 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader53 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader54 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader55 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader56 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader57 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader58 = New System.Windows.Forms.ColumnHeader
        Me.LvKlaim = New System.Windows.Forms.ListView
        Me.ColumnHeader47 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader48 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader49 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader50 = New System.Windows.Forms.ColumnHeader
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader44 = New System.Windows.Forms.ColumnHeader
        Me.Label33 = New System.Windows.Forms.Label
        Me.TxtSeri = New System.Windows.Forms.TextBox
        Me.LvBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader43 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader69 = New System.Windows.Forms.ColumnHeader
        Me.TglGaransi = New System.Windows.Forms.DateTimePicker
        Me.Label32 = New System.Windows.Forms.Label
        Me.TxtHJual = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.TxtUrut = New System.Windows.Forms.TextBox
        Me.TxtScanBarang = New System.Windows.Forms.TextBox
        Me.TxtJlhBarang = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TxtStockBarang = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtNamaBarang = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtKodeBarang = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.CmbGCB = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.CmbCB = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.CmbTeknisi = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TxtPermintaanKlaim = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtKondisiKlaim = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtNoKlaim = New System.Windows.Forms.TextBox
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.TglKlaim = New System.Windows.Forms.DateTimePicker
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.LvDetails = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.LvDetailsBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader59 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader60 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader61 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader62 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader63 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader64 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader65 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader66 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader67 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader68 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        'CmbParam
        Me.CmbParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParam.FormattingEnabled = True
        Me.CmbParam.Location = New System.Drawing.Point(155, 28)
        Me.CmbParam.Name = "CmbParam"
        Me.CmbParam.Size = New System.Drawing.Size(201, 24)
        Me.CmbParam.TabIndex = 1
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(363, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Value"
        'TxtValue
        Me.TxtValue.Location = New System.Drawing.Point(409, 28)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(155, 23)
        Me.TxtValue.TabIndex = 3
        'LvService
        Me.LvService.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader4, Me.ColumnHeader30, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40})
        Me.LvService.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvService.FullRowSelect = True
        Me.LvService.GridLines = True
        Me.LvService.Location = New System.Drawing.Point(14, 54)
        Me.LvService.Name = "LvService"
        Me.LvService.Size = New System.Drawing.Size(1026, 113)
        Me.LvService.TabIndex = 4
        Me.LvService.UseCompatibleStateImageBehavior = False
        Me.LvService.View = System.Windows.Forms.View.Details
        'ColumnHeader1
        Me.ColumnHeader1.Text = "No.Faktur Service"
        Me.ColumnHeader1.Width = 104
        'ColumnHeader2
        Me.ColumnHeader2.Text = "Tanggal"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 81
        'ColumnHeader4
        Me.ColumnHeader4.Text = "Customer"
        Me.ColumnHeader4.Width = 240
        'ColumnHeader30
        Me.ColumnHeader30.Text = "Teknisi"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 85
        'ColumnHeader35
        Me.ColumnHeader35.Text = "Keterangan"
        Me.ColumnHeader35.Width = 201
        'ColumnHeader38
        Me.ColumnHeader38.Text = "Grand Total"
        Me.ColumnHeader38.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader38.Width = 82
        'ColumnHeader39
        Me.ColumnHeader39.Text = "DP"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader39.Width = 70
        'ColumnHeader40
        Me.ColumnHeader40.Text = "Jenis Service"
        Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader40.Width = 137
        'ContextMenuStrip1
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.CetakTandaTerimaBarangKonsumenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(366, 48)
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(365, 22)
        Me.ToolStripMenuItem1.Text = "Simpan Foto Tanda Terima Barang Konsumen (Garansi)"
        'CetakTandaTerimaBarangKonsumenToolStripMenuItem
        Me.CetakTandaTerimaBarangKonsumenToolStripMenuItem.Name = "CetakTandaTerimaBarangKonsumenToolStripMenuItem"
        Me.CetakTandaTerimaBarangKonsumenToolStripMenuItem.Size = New System.Drawing.Size(365, 22)
        Me.CetakTandaTerimaBarangKonsumenToolStripMenuItem.Text = "Cetak Tanda Terima Barang Konsumen"
        'BtnCari
        Me.BtnCari.Location = New System.Drawing.Point(568, 27)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(75, 25)
        Me.BtnCari.TabIndex = 5
        Me.BtnCari.Text = "&Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        'ChkLain
        Me.ChkLain.AutoSize = True
        Me.ChkLain.Location = New System.Drawing.Point(16, 30)
        Me.ChkLain.Name = "ChkLain"
        Me.ChkLain.Size = New System.Drawing.Size(114, 20)
        Me.ChkLain.TabIndex = 6
        Me.ChkLain.Text = "Parameter Lain"
        Me.ChkLain.UseVisualStyleBackColor = True
        'ChkTgl
        Me.ChkTgl.AutoSize = True
        Me.ChkTgl.Location = New System.Drawing.Point(16, 4)
        Me.ChkTgl.Name = "ChkTgl"
        Me.ChkTgl.Size = New System.Drawing.Size(137, 20)
        Me.ChkTgl.TabIndex = 7
        Me.ChkTgl.Text = "Parameter Tanggal"
        Me.ChkTgl.UseVisualStyleBackColor = True
        'Tgl1
        Me.Tgl1.Location = New System.Drawing.Point(155, 3)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(200, 23)
        Me.Tgl1.TabIndex = 8
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(361, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "s/d"
        'Tgl2
        Me.Tgl2.Location = New System.Drawing.Point(394, 3)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(200, 23)
        Me.Tgl2.TabIndex = 10
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(14, 334)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(818, 224)
        Me.TabControl1.TabIndex = 11
        'TabPage1
        Me.TabPage1.Controls.Add(Me.TxtKet)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.LvKet)
        Me.TabPage1.Controls.Add(Me.TxtDP)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.TxtGT)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.TxtJnsService)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TxtTeknisi)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.TxtCustomer)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.TxtTgl)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.TxtNoFaktur)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(810, 195)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Data Service"
        Me.TabPage1.UseVisualStyleBackColor = True
        'TxtKet
        Me.TxtKet.Location = New System.Drawing.Point(488, 8)
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.ReadOnly = True
        Me.TxtKet.Size = New System.Drawing.Size(302, 23)
        Me.TxtKet.TabIndex = 24
        Me.TxtKet.Visible = False
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(396, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 16)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Keterangan"
        Me.Label18.Visible = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 109)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Keterangan"
        'LvKet
        Me.LvKet.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader20})
        Me.LvKet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKet.FullRowSelect = True
        Me.LvKet.GridLines = True
        Me.LvKet.Location = New System.Drawing.Point(108, 106)
        Me.LvKet.Name = "LvKet"
        Me.LvKet.Size = New System.Drawing.Size(423, 79)
        Me.LvKet.TabIndex = 21
        Me.LvKet.UseCompatibleStateImageBehavior = False
        Me.LvKet.View = System.Windows.Forms.View.Details
        'ColumnHeader17
        Me.ColumnHeader17.Text = "Keterangan"
        Me.ColumnHeader17.Width = 300
        'ColumnHeader20
        Me.ColumnHeader20.Text = "Harga"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 90
        'TxtDP
        Me.TxtDP.Location = New System.Drawing.Point(489, 82)
        Me.TxtDP.Name = "TxtDP"
        Me.TxtDP.ReadOnly = True
        Me.TxtDP.Size = New System.Drawing.Size(132, 23)
        Me.TxtDP.TabIndex = 20
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(396, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "DP"
        'TxtGT
        Me.TxtGT.Location = New System.Drawing.Point(489, 57)
        Me.TxtGT.Name = "TxtGT"
        Me.TxtGT.ReadOnly = True
        Me.TxtGT.Size = New System.Drawing.Size(132, 23)
        Me.TxtGT.TabIndex = 18
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(396, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 16)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Grand Total"
        'TxtJnsService
        Me.TxtJnsService.Location = New System.Drawing.Point(488, 33)
        Me.TxtJnsService.Name = "TxtJnsService"
        Me.TxtJnsService.ReadOnly = True
        Me.TxtJnsService.Size = New System.Drawing.Size(302, 23)
        Me.TxtJnsService.TabIndex = 16
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(396, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 16)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Jenis Service"
        'TxtTeknisi
        Me.TxtTeknisi.Location = New System.Drawing.Point(108, 81)
        Me.TxtTeknisi.Name = "TxtTeknisi"
        Me.TxtTeknisi.ReadOnly = True
        Me.TxtTeknisi.Size = New System.Drawing.Size(132, 23)
        Me.TxtTeknisi.TabIndex = 14
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Teknisi"
        'TxtCustomer
        Me.TxtCustomer.Location = New System.Drawing.Point(108, 57)
        Me.TxtCustomer.Name = "TxtCustomer"
        Me.TxtCustomer.ReadOnly = True
        Me.TxtCustomer.Size = New System.Drawing.Size(272, 23)
        Me.TxtCustomer.TabIndex = 10
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Customer"
        'TxtTgl
        Me.TxtTgl.Location = New System.Drawing.Point(108, 33)
        Me.TxtTgl.Name = "TxtTgl"
        Me.TxtTgl.ReadOnly = True
        Me.TxtTgl.Size = New System.Drawing.Size(132, 23)
        Me.TxtTgl.TabIndex = 6
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Tanggal"
        'TxtNoFaktur
        Me.TxtNoFaktur.Location = New System.Drawing.Point(108, 8)
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.ReadOnly = True
        Me.TxtNoFaktur.Size = New System.Drawing.Size(132, 23)
        Me.TxtNoFaktur.TabIndex = 4
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "No Faktur"
        'TabPage5
        Me.TabPage5.Controls.Add(Me.Label22)
        Me.TabPage5.Controls.Add(Me.LvBrg)
        Me.TabPage5.Controls.Add(Me.TxtNoUrut)
        Me.TabPage5.Controls.Add(Me.TxtWarnaDial)
        Me.TabPage5.Controls.Add(Me.TxtPermintaan)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.TxtKdBarang)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.TxtMerk)
        Me.TabPage5.Controls.Add(Me.TxtKondisi)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.TxtWarnaTali)
        Me.TabPage5.Controls.Add(Me.TxtJenis)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.TxtCabang)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.TxtJnsTali)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.Label25)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(810, 195)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Item Service"
        Me.TabPage5.UseVisualStyleBackColor = True
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 109)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 16)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Barang"
        'LvBrg
        Me.LvBrg.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader24, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader42, Me.ColumnHeader45, Me.ColumnHeader46})
        Me.LvBrg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvBrg.FullRowSelect = True
        Me.LvBrg.GridLines = True
        Me.LvBrg.Location = New System.Drawing.Point(100, 108)
        Me.LvBrg.Name = "LvBrg"
        Me.LvBrg.Size = New System.Drawing.Size(692, 79)
        Me.LvBrg.TabIndex = 31
        Me.LvBrg.UseCompatibleStateImageBehavior = False
        Me.LvBrg.View = System.Windows.Forms.View.Details
        'ColumnHeader22
        Me.ColumnHeader22.Text = "Cabang"
        Me.ColumnHeader22.Width = 80
        'ColumnHeader24
        Me.ColumnHeader24.Text = "Jenis"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 70
        'ColumnHeader27
        Me.ColumnHeader27.Text = "Merk"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 100
        'ColumnHeader28
        Me.ColumnHeader28.Text = "Kategori"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 80
        'ColumnHeader29
        Me.ColumnHeader29.Text = "Kode Barang"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader29.Width = 100
        'ColumnHeader42
        Me.ColumnHeader42.Text = "Jumlah"
        Me.ColumnHeader42.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ColumnHeader45
        Me.ColumnHeader45.Text = "Harga"
        Me.ColumnHeader45.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader45.Width = 80
        'ColumnHeader46
        Me.ColumnHeader46.Text = "Total"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader46.Width = 90
        'TxtNoUrut
        Me.TxtNoUrut.Location = New System.Drawing.Point(325, 83)
        Me.TxtNoUrut.Name = "TxtNoUrut"
        Me.TxtNoUrut.ReadOnly = True
        Me.TxtNoUrut.Size = New System.Drawing.Size(132, 23)
        Me.TxtNoUrut.TabIndex = 30
        Me.TxtNoUrut.Visible = False
        'TxtWarnaDial
        Me.TxtWarnaDial.Location = New System.Drawing.Point(325, 8)
        Me.TxtWarnaDial.Name = "TxtWarnaDial"
        Me.TxtWarnaDial.ReadOnly = True
        Me.TxtWarnaDial.Size = New System.Drawing.Size(132, 23)
        Me.TxtWarnaDial.TabIndex = 24
        'TxtPermintaan
        Me.TxtPermintaan.Location = New System.Drawing.Point(549, 60)
        Me.TxtPermintaan.Multiline = True
        Me.TxtPermintaan.Name = "TxtPermintaan"
        Me.TxtPermintaan.ReadOnly = True
        Me.TxtPermintaan.Size = New System.Drawing.Size(243, 46)
        Me.TxtPermintaan.TabIndex = 18
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(244, 86)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 16)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Urutan"
        Me.Label17.Visible = False
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(244, 11)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 16)
        Me.Label29.TabIndex = 23
        Me.Label29.Text = "Warna Dial"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(472, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Permintaan"
        'TxtKdBarang
        Me.TxtKdBarang.Location = New System.Drawing.Point(100, 83)
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.ReadOnly = True
        Me.TxtKdBarang.Size = New System.Drawing.Size(132, 23)
        Me.TxtKdBarang.TabIndex = 22
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 86)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Kode Barang"
        'TxtMerk
        Me.TxtMerk.Location = New System.Drawing.Point(100, 58)
        Me.TxtMerk.Name = "TxtMerk"
        Me.TxtMerk.ReadOnly = True
        Me.TxtMerk.Size = New System.Drawing.Size(132, 23)
        Me.TxtMerk.TabIndex = 20
        'TxtKondisi
        Me.TxtKondisi.Location = New System.Drawing.Point(549, 8)
        Me.TxtKondisi.Multiline = True
        Me.TxtKondisi.Name = "TxtKondisi"
        Me.TxtKondisi.ReadOnly = True
        Me.TxtKondisi.Size = New System.Drawing.Size(243, 48)
        Me.TxtKondisi.TabIndex = 16
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 61)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 16)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Merk"
        'TxtWarnaTali
        Me.TxtWarnaTali.Location = New System.Drawing.Point(325, 58)
        Me.TxtWarnaTali.Name = "TxtWarnaTali"
        Me.TxtWarnaTali.ReadOnly = True
        Me.TxtWarnaTali.Size = New System.Drawing.Size(132, 23)
        Me.TxtWarnaTali.TabIndex = 28
        'TxtJenis
        Me.TxtJenis.Location = New System.Drawing.Point(100, 33)
        Me.TxtJenis.Name = "TxtJenis"
        Me.TxtJenis.ReadOnly = True
        Me.TxtJenis.Size = New System.Drawing.Size(132, 23)
        Me.TxtJenis.TabIndex = 18
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 16)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "Jenis"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(472, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Kondisi"
        'TxtCabang
        Me.TxtCabang.Location = New System.Drawing.Point(100, 8)
        Me.TxtCabang.Name = "TxtCabang"
        Me.TxtCabang.ReadOnly = True
        Me.TxtCabang.Size = New System.Drawing.Size(132, 23)
        Me.TxtCabang.TabIndex = 16
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 11)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(51, 16)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Cabang"
        'TxtJnsTali
        Me.TxtJnsTali.Location = New System.Drawing.Point(325, 33)
        Me.TxtJnsTali.Name = "TxtJnsTali"
        Me.TxtJnsTali.ReadOnly = True
        Me.TxtJnsTali.Size = New System.Drawing.Size(132, 23)
        Me.TxtJnsTali.TabIndex = 26
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(244, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(61, 16)
        Me.Label28.TabIndex = 25
        Me.Label28.Text = "Jenis Tali"
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(244, 61)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(71, 16)
        Me.Label25.TabIndex = 27
        Me.Label25.Text = "Warna Tali"
        'TabPage3
        Me.TabPage3.Controls.Add(Me.LvKlaimDetails)
        Me.TabPage3.Controls.Add(Me.LvKlaim)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(810, 195)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Histori Klaim"
        Me.TabPage3.UseVisualStyleBackColor = True
        'LvKlaimDetails
        Me.LvKlaimDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader51, Me.ColumnHeader52, Me.ColumnHeader53, Me.ColumnHeader54, Me.ColumnHeader55, Me.ColumnHeader56, Me.ColumnHeader57, Me.ColumnHeader58})
        Me.LvKlaimDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKlaimDetails.FullRowSelect = True
        Me.LvKlaimDetails.GridLines = True
        Me.LvKlaimDetails.Location = New System.Drawing.Point(5, 111)
        Me.LvKlaimDetails.Name = "LvKlaimDetails"
        Me.LvKlaimDetails.Size = New System.Drawing.Size(692, 79)
        Me.LvKlaimDetails.TabIndex = 32
        Me.LvKlaimDetails.UseCompatibleStateImageBehavior = False
        Me.LvKlaimDetails.View = System.Windows.Forms.View.Details
        'ColumnHeader51
        Me.ColumnHeader51.Text = "Cabang"
        Me.ColumnHeader51.Width = 80
        'ColumnHeader52
        Me.ColumnHeader52.Text = "Jenis"
        Me.ColumnHeader52.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader52.Width = 70
        'ColumnHeader53
        Me.ColumnHeader53.Text = "Merk"
        Me.ColumnHeader53.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader53.Width = 100
        'ColumnHeader54
        Me.ColumnHeader54.Text = "Kategori"
        Me.ColumnHeader54.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader54.Width = 80
        'ColumnHeader55
        Me.ColumnHeader55.Text = "Kode Barang"
        Me.ColumnHeader55.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader55.Width = 100
        'ColumnHeader56
        Me.ColumnHeader56.Text = "Jumlah"
        Me.ColumnHeader56.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ColumnHeader57
        Me.ColumnHeader57.Text = "Harga"
        Me.ColumnHeader57.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader57.Width = 80
        'ColumnHeader58
        Me.ColumnHeader58.Text = "Total"
        Me.ColumnHeader58.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader58.Width = 90
        'LvKlaim
        Me.LvKlaim.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader47, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader50})
        Me.LvKlaim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKlaim.FullRowSelect = True
        Me.LvKlaim.GridLines = True
        Me.LvKlaim.Location = New System.Drawing.Point(5, 4)
        Me.LvKlaim.Name = "LvKlaim"
        Me.LvKlaim.Size = New System.Drawing.Size(800, 104)
        Me.LvKlaim.TabIndex = 21
        Me.LvKlaim.UseCompatibleStateImageBehavior = False
        Me.LvKlaim.View = System.Windows.Forms.View.Details
        'ColumnHeader47
        Me.ColumnHeader47.Text = "No.Klaim"
        Me.ColumnHeader47.Width = 100
        'ColumnHeader48
        Me.ColumnHeader48.Text = "Tanggal"
        Me.ColumnHeader48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader48.Width = 90
        'ColumnHeader49
        Me.ColumnHeader49.Text = "Kondisi"
        Me.ColumnHeader49.Width = 290
        'ColumnHeader50
        Me.ColumnHeader50.Text = "Permintaan"
        Me.ColumnHeader50.Width = 290
        'TabPage2
        Me.TabPage2.Controls.Add(Me.LBarang)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.TxtSeri)
        Me.TabPage2.Controls.Add(Me.LvBarang)
        Me.TabPage2.Controls.Add(Me.TglGaransi)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.TxtHJual)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.TxtUrut)
        Me.TabPage2.Controls.Add(Me.TxtScanBarang)
        Me.TabPage2.Controls.Add(Me.TxtJlhBarang)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.TxtStockBarang)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.TxtNamaBarang)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.TxtKodeBarang)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(810, 195)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Barang"
        Me.TabPage2.UseVisualStyleBackColor = True
        'LBarang
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader23, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader41, Me.ColumnHeader44})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(19, 81)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(773, 114)
        Me.LBarang.TabIndex = 1027
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        'ColumnHeader23
        Me.ColumnHeader23.Text = "SO"
        Me.ColumnHeader23.Width = 76
        'ColumnHeader25
        Me.ColumnHeader25.Text = "Jenis"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader25.Width = 68
        'ColumnHeader26
        Me.ColumnHeader26.Text = "Merk"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader26.Width = 47
        'ColumnHeader31
        Me.ColumnHeader31.Text = "Kategori"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader31.Width = 72
        'ColumnHeader32
        Me.ColumnHeader32.Text = "Kode Barang"
        Me.ColumnHeader32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader32.Width = 131
        'ColumnHeader33
        Me.ColumnHeader33.Text = "Kode Modal"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader33.Width = 77
        'ColumnHeader34
        Me.ColumnHeader34.Text = "Kode Supp"
        Me.ColumnHeader34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader34.Width = 77
        'ColumnHeader36
        Me.ColumnHeader36.Text = "Stock"
        Me.ColumnHeader36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader36.Width = 55
        'ColumnHeader37
        Me.ColumnHeader37.Text = "Harga Jual"
        Me.ColumnHeader37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader37.Width = 79
        'ColumnHeader41
        Me.ColumnHeader41.Text = "NF_Pembelian"
        Me.ColumnHeader41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader41.Width = 100
        'ColumnHeader44
        Me.ColumnHeader44.Text = "Urut"
        Me.ColumnHeader44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader44.Width = 61
        'Label33
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(720, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 18)
        Me.Label33.TabIndex = 1036
        Me.Label33.Text = "Seri"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtSeri
        Me.TxtSeri.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSeri.Location = New System.Drawing.Point(718, 35)
        Me.TxtSeri.MaxLength = 30
        Me.TxtSeri.Name = "TxtSeri"
        Me.TxtSeri.ReadOnly = True
        Me.TxtSeri.Size = New System.Drawing.Size(74, 21)
        Me.TxtSeri.TabIndex = 1035
        Me.TxtSeri.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LvBarang
        Me.LvBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader21, Me.ColumnHeader43, Me.ColumnHeader69})
        Me.LvBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvBarang.FullRowSelect = True
        Me.LvBarang.GridLines = True
        Me.LvBarang.Location = New System.Drawing.Point(19, 59)
        Me.LvBarang.Name = "LvBarang"
        Me.LvBarang.Size = New System.Drawing.Size(646, 114)
        Me.LvBarang.TabIndex = 1025
        Me.LvBarang.UseCompatibleStateImageBehavior = False
        Me.LvBarang.View = System.Windows.Forms.View.Details
        'ColumnHeader18
        Me.ColumnHeader18.Text = "Barang"
        Me.ColumnHeader18.Width = 365
        'ColumnHeader19
        Me.ColumnHeader19.Text = "Kode Barang"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 141
        'ColumnHeader21
        Me.ColumnHeader21.Text = "Jlh"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 34
        'ColumnHeader43
        Me.ColumnHeader43.Text = "Urut"
        Me.ColumnHeader43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader43.Width = 0
        'ColumnHeader69
        Me.ColumnHeader69.Text = "Harga Jual"
        Me.ColumnHeader69.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader69.Width = 75
        'TglGaransi
        Me.TglGaransi.CustomFormat = "dd/MM/yyyy"
        Me.TglGaransi.Enabled = False
        Me.TglGaransi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TglGaransi.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglGaransi.Location = New System.Drawing.Point(635, 35)
        Me.TglGaransi.Name = "TglGaransi"
        Me.TglGaransi.Size = New System.Drawing.Size(84, 21)
        Me.TglGaransi.TabIndex = 1034
        'Label32
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(635, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(84, 18)
        Me.Label32.TabIndex = 1033
        Me.Label32.Text = "Tgl Garansi"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtHJual
        Me.TxtHJual.Enabled = False
        Me.TxtHJual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHJual.Location = New System.Drawing.Point(563, 36)
        Me.TxtHJual.Name = "TxtHJual"
        Me.TxtHJual.ReadOnly = True
        Me.TxtHJual.Size = New System.Drawing.Size(70, 21)
        Me.TxtHJual.TabIndex = 1032
        Me.TxtHJual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label31
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(563, 17)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 18)
        Me.Label31.TabIndex = 1031
        Me.Label31.Text = "Harga Jual"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtUrut
        Me.TxtUrut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrut.Location = New System.Drawing.Point(766, 6)
        Me.TxtUrut.MaxLength = 4
        Me.TxtUrut.Name = "TxtUrut"
        Me.TxtUrut.ReadOnly = True
        Me.TxtUrut.Size = New System.Drawing.Size(41, 21)
        Me.TxtUrut.TabIndex = 1030
        Me.TxtUrut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtUrut.Visible = False
        'TxtScanBarang
        Me.TxtScanBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtScanBarang.Location = New System.Drawing.Point(342, 36)
        Me.TxtScanBarang.MaxLength = 30
        Me.TxtScanBarang.Name = "TxtScanBarang"
        Me.TxtScanBarang.Size = New System.Drawing.Size(44, 21)
        Me.TxtScanBarang.TabIndex = 1024
        Me.TxtScanBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtJlhBarang
        Me.TxtJlhBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlhBarang.Location = New System.Drawing.Point(526, 36)
        Me.TxtJlhBarang.MaxLength = 6
        Me.TxtJlhBarang.Name = "TxtJlhBarang"
        Me.TxtJlhBarang.Size = New System.Drawing.Size(34, 21)
        Me.TxtJlhBarang.TabIndex = 1019
        Me.TxtJlhBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label24
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(526, 17)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 18)
        Me.Label24.TabIndex = 1023
        Me.Label24.Text = "Jlh"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtStockBarang
        Me.TxtStockBarang.Enabled = False
        Me.TxtStockBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStockBarang.Location = New System.Drawing.Point(482, 36)
        Me.TxtStockBarang.Name = "TxtStockBarang"
        Me.TxtStockBarang.ReadOnly = True
        Me.TxtStockBarang.Size = New System.Drawing.Size(41, 21)
        Me.TxtStockBarang.TabIndex = 1022
        Me.TxtStockBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label26
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(482, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 18)
        Me.Label26.TabIndex = 1021
        Me.Label26.Text = "Stock"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtNamaBarang
        Me.TxtNamaBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaBarang.Location = New System.Drawing.Point(19, 36)
        Me.TxtNamaBarang.MaxLength = 60
        Me.TxtNamaBarang.Name = "TxtNamaBarang"
        Me.TxtNamaBarang.ReadOnly = True
        Me.TxtNamaBarang.Size = New System.Drawing.Size(322, 21)
        Me.TxtNamaBarang.TabIndex = 1018
        Me.TxtNamaBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label27
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(19, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(461, 18)
        Me.Label27.TabIndex = 1020
        Me.Label27.Text = "Barang"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtKodeBarang
        Me.TxtKodeBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKodeBarang.Location = New System.Drawing.Point(388, 36)
        Me.TxtKodeBarang.MaxLength = 30
        Me.TxtKodeBarang.Name = "TxtKodeBarang"
        Me.TxtKodeBarang.Size = New System.Drawing.Size(92, 21)
        Me.TxtKodeBarang.TabIndex = 1017
        Me.TxtKodeBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TabPage4
        Me.TabPage4.Controls.Add(Me.CmbGCB)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.CmbCB)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.CmbTeknisi)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.TxtPermintaanKlaim)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.TxtKondisiKlaim)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(810, 195)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Penanganan dan Cara Bayar"
        Me.TabPage4.UseVisualStyleBackColor = True
        'CmbGCB
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = True
        Me.CmbGCB.Location = New System.Drawing.Point(537, 35)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(174, 24)
        Me.CmbGCB.TabIndex = 2048
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(455, 38)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 16)
        Me.Label36.TabIndex = 2049
        Me.Label36.Text = "Group CB"
        'CmbCB
        Me.CmbCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCB.FormattingEnabled = True
        Me.CmbCB.Location = New System.Drawing.Point(537, 62)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(221, 24)
        Me.CmbCB.TabIndex = 2046
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(455, 65)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 16)
        Me.Label39.TabIndex = 2047
        Me.Label39.Text = "Cara Bayar"
        'CmbTeknisi
        Me.CmbTeknisi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTeknisi.FormattingEnabled = True
        Me.CmbTeknisi.Location = New System.Drawing.Point(75, 12)
        Me.CmbTeknisi.Name = "CmbTeknisi"
        Me.CmbTeknisi.Size = New System.Drawing.Size(120, 24)
        Me.CmbTeknisi.TabIndex = 2044
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(21, 16)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 16)
        Me.Label30.TabIndex = 2045
        Me.Label30.Text = "Teknisi"
        'TxtPermintaanKlaim
        Me.TxtPermintaanKlaim.Location = New System.Drawing.Point(24, 128)
        Me.TxtPermintaanKlaim.Multiline = True
        Me.TxtPermintaanKlaim.Name = "TxtPermintaanKlaim"
        Me.TxtPermintaanKlaim.Size = New System.Drawing.Size(360, 50)
        Me.TxtPermintaanKlaim.TabIndex = 22
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 110)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 16)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Penanganan"
        'TxtKondisiKlaim
        Me.TxtKondisiKlaim.Location = New System.Drawing.Point(24, 56)
        Me.TxtKondisiKlaim.Multiline = True
        Me.TxtKondisiKlaim.Name = "TxtKondisiKlaim"
        Me.TxtKondisiKlaim.Size = New System.Drawing.Size(360, 50)
        Me.TxtKondisiKlaim.TabIndex = 20
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(21, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 16)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Kondisi Jam"
        'BtnRefresh
        Me.BtnRefresh.Location = New System.Drawing.Point(839, 505)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(202, 27)
        Me.BtnRefresh.TabIndex = 12
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        'Label11
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(840, 408)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(200, 22)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "No Klaim Garansi"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtNoKlaim
        Me.TxtNoKlaim.Location = New System.Drawing.Point(840, 430)
        Me.TxtNoKlaim.Name = "TxtNoKlaim"
        Me.TxtNoKlaim.Size = New System.Drawing.Size(200, 23)
        Me.TxtNoKlaim.TabIndex = 14
        Me.TxtNoKlaim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'BtnSimpan
        Me.BtnSimpan.Location = New System.Drawing.Point(839, 453)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(202, 27)
        Me.BtnSimpan.TabIndex = 15
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        'Label12
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(840, 359)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(200, 22)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Tanggal Klaim Garansi"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TglKlaim
        Me.TglKlaim.Enabled = False
        Me.TglKlaim.Location = New System.Drawing.Point(840, 382)
        Me.TglKlaim.Name = "TglKlaim"
        Me.TglKlaim.Size = New System.Drawing.Size(200, 23)
        Me.TglKlaim.TabIndex = 17
        'BtnHapus
        Me.BtnHapus.Location = New System.Drawing.Point(839, 479)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(202, 27)
        Me.BtnHapus.TabIndex = 18
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        'BtnExit
        Me.BtnExit.Location = New System.Drawing.Point(839, 531)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(202, 27)
        Me.BtnExit.TabIndex = 19
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        'LvDetails
        Me.LvDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader15, Me.ColumnHeader16})
        Me.LvDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetails.FullRowSelect = True
        Me.LvDetails.GridLines = True
        Me.LvDetails.Location = New System.Drawing.Point(14, 169)
        Me.LvDetails.Name = "LvDetails"
        Me.LvDetails.Size = New System.Drawing.Size(1026, 96)
        Me.LvDetails.TabIndex = 20
        Me.LvDetails.UseCompatibleStateImageBehavior = False
        Me.LvDetails.View = System.Windows.Forms.View.Details
        'ColumnHeader3
        Me.ColumnHeader3.Text = "Cabang"
        Me.ColumnHeader3.Width = 70
        'ColumnHeader5
        Me.ColumnHeader5.Text = "Jenis"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 90
        'ColumnHeader6
        Me.ColumnHeader6.Text = "Merk"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 120
        'ColumnHeader7
        Me.ColumnHeader7.Text = "Kode Barang"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 100
        'ColumnHeader8
        Me.ColumnHeader8.Text = "Warna Dial"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 80
        'ColumnHeader9
        Me.ColumnHeader9.Text = "Jenis Tali"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 80
        'ColumnHeader10
        Me.ColumnHeader10.Text = "Warna Tali"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 80
        'ColumnHeader11
        Me.ColumnHeader11.Text = "Kondisi"
        Me.ColumnHeader11.Width = 250
        'ColumnHeader12
        Me.ColumnHeader12.Text = "Permintaan"
        Me.ColumnHeader12.Width = 250
        'ColumnHeader13
        Me.ColumnHeader13.Text = "No Urut"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 0
        'ColumnHeader15
        Me.ColumnHeader15.Text = "Tgl Selesai"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 80
        'ColumnHeader16
        Me.ColumnHeader16.Text = "Tgl Ambil"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader16.Width = 80
        'LvDetailsBarang
        Me.LvDetailsBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14, Me.ColumnHeader59, Me.ColumnHeader60, Me.ColumnHeader61, Me.ColumnHeader62, Me.ColumnHeader63, Me.ColumnHeader64, Me.ColumnHeader65, Me.ColumnHeader66, Me.ColumnHeader67, Me.ColumnHeader68})
        Me.LvDetailsBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetailsBarang.FullRowSelect = True
        Me.LvDetailsBarang.GridLines = True
        Me.LvDetailsBarang.Location = New System.Drawing.Point(14, 267)
        Me.LvDetailsBarang.Name = "LvDetailsBarang"
        Me.LvDetailsBarang.Size = New System.Drawing.Size(1026, 63)
        Me.LvDetailsBarang.TabIndex = 21
        Me.LvDetailsBarang.UseCompatibleStateImageBehavior = False
        Me.LvDetailsBarang.View = System.Windows.Forms.View.Details
        'ColumnHeader14
        Me.ColumnHeader14.Text = "Cabang"
        Me.ColumnHeader14.Width = 70
        'ColumnHeader59
        Me.ColumnHeader59.Text = "Jenis"
        Me.ColumnHeader59.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader59.Width = 90
        'ColumnHeader60
        Me.ColumnHeader60.Text = "Merk"
        Me.ColumnHeader60.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader60.Width = 120
        'ColumnHeader61
        Me.ColumnHeader61.Text = "Kategori"
        Me.ColumnHeader61.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader61.Width = 100
        'ColumnHeader62
        Me.ColumnHeader62.Text = "Kode Barang"
        Me.ColumnHeader62.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader62.Width = 170
        'ColumnHeader63
        Me.ColumnHeader63.Text = "Jlh"
        Me.ColumnHeader63.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader63.Width = 40
        'ColumnHeader64
        Me.ColumnHeader64.Text = "Harga"
        Me.ColumnHeader64.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ColumnHeader65
        Me.ColumnHeader65.Text = "Diskon"
        Me.ColumnHeader65.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader65.Width = 50
        'ColumnHeader66
        Me.ColumnHeader66.Text = "Total"
        Me.ColumnHeader66.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader66.Width = 70
        'ColumnHeader67
        Me.ColumnHeader67.Text = "Lama Garansi"
        Me.ColumnHeader67.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader67.Width = 100
        'ColumnHeader68
        Me.ColumnHeader68.Text = "Tgl Garansi"
        Me.ColumnHeader68.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader68.Width = 120
        'Service_Jam_Klaim_Garansi
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1054, 569)
        Me.Controls.Add(Me.LvDetailsBarang)
        Me.Controls.Add(Me.LvDetails)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnHapus)
        Me.Controls.Add(Me.TglKlaim)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.BtnSimpan)
        Me.Controls.Add(Me.TxtNoKlaim)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.BtnRefresh)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Tgl2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tgl1)
        Me.Controls.Add(Me.ChkTgl)
        Me.Controls.Add(Me.ChkLain)
        Me.Controls.Add(Me.BtnCari)
        Me.Controls.Add(Me.LvService)
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmbParam)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_Klaim_Garansi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Klaim Garansi Service **"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CetakTandaTerimaBarangKonsumenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader53 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader54 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader55 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader58 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader69 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader61 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader62 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader63 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader64 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader65 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader66 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader67 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader68 As System.Windows.Forms.ColumnHeader
End Class
