Partial Class Service_Jam
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.TxtHP = New System.Windows.Forms.TextBox
        Me.TglLahir = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtKota = New System.Windows.Forms.TextBox
        Me.TxtAlamat = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtAcc = New System.Windows.Forms.TextBox
        Me.CmbKCust = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtNamaCust = New System.Windows.Forms.TextBox
        Me.TxtKdCust = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmbJenis = New System.Windows.Forms.ComboBox
        Me.CmbMerk = New System.Windows.Forms.ComboBox
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtWarnaDial = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtWarnaTali = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CmbGaransi = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtGaransi = New System.Windows.Forms.TextBox
        Me.CmbTeknisi = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtKondisi = New System.Windows.Forms.TextBox
        Me.TxtPermintaan = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.LCustomer = New System.Windows.Forms.ListView
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader45 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader46 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader47 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader48 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ChkTglLahir = New System.Windows.Forms.CheckBox
        Me.ChkCustBaru = New System.Windows.Forms.CheckBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CmbJenisTali = New System.Windows.Forms.ComboBox
        Me.TxtMerkLain = New System.Windows.Forms.TextBox
        Me.ChkKirim = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TxtONJasa = New System.Windows.Forms.TextBox
        Me.TxtONBarang = New System.Windows.Forms.TextBox
        Me.TxtDiskonBarang = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.TxtGTotal = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtUrut = New System.Windows.Forms.TextBox
        Me.TxtSTBarang = New System.Windows.Forms.TextBox
        Me.TxtDiskonJasa = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.LJual = New System.Windows.Forms.ListView
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TxtSTJasa = New System.Windows.Forms.TextBox
        Me.TxtScanBarang = New System.Windows.Forms.TextBox
        Me.TxtTotalBarang = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtJlhBarang = New System.Windows.Forms.TextBox
        Me.LJasa = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader49 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label24 = New System.Windows.Forms.Label
        Me.TxtHJualBarang = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtStockBarang = New System.Windows.Forms.TextBox
        Me.TxtTotalJasa = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtNamaBarang = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtKodeBarang = New System.Windows.Forms.TextBox
        Me.TxtHargaJasa = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtKdJenis = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtKodeJasa = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtJlhJasa = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label41 = New System.Windows.Forms.Label
        Me.Preview = New System.Windows.Forms.PictureBox
        Me.BtnStart = New System.Windows.Forms.Button
        Me.picCapture = New System.Windows.Forms.PictureBox
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.LvFoto = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnStop = New System.Windows.Forms.Button
        Me.BtnCapture = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label40 = New System.Windows.Forms.Label
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.CmbGCB = New System.Windows.Forms.ComboBox
        Me.TxtTSisa = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.TxtTDP = New System.Windows.Forms.TextBox
        Me.TxtCharge = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.LCB = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TxtTBJ = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.CmbCB = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.TxtCBJlh = New System.Windows.Forms.TextBox
        Me.lstDevices = New System.Windows.Forms.ListBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader41 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader44 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LService = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader40 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CetakSPKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BatalSPKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.BtnCari = New System.Windows.Forms.Button
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.CmbParam = New System.Windows.Forms.ComboBox
        Me.ChkParam = New System.Windows.Forms.CheckBox
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label29 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.ChkTgl = New System.Windows.Forms.CheckBox
        Me.LJasaCari = New System.Windows.Forms.ListView
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.CmbLamaGaransi = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.ChkInput = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tanggal"
        '
        'TglFaktur
        '
        Me.TglFaktur.Location = New System.Drawing.Point(69, 205)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 22)
        Me.TglFaktur.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(278, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "No Faktur"
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(346, 205)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.ReadOnly = True
        Me.TxtNoFaktur.Size = New System.Drawing.Size(124, 22)
        Me.TxtNoFaktur.TabIndex = 2000
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHP.Location = New System.Drawing.Point(134, 185)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.ReadOnly = True
        Me.TxtHP.Size = New System.Drawing.Size(120, 23)
        Me.TxtHP.TabIndex = 1017
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TglLahir
        '
        Me.TglLahir.CustomFormat = "dd-MMM-yyyy"
        Me.TglLahir.Enabled = False
        Me.TglLahir.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TglLahir.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglLahir.Location = New System.Drawing.Point(134, 155)
        Me.TglLahir.Name = "TglLahir"
        Me.TglLahir.Size = New System.Drawing.Size(120, 23)
        Me.TglLahir.TabIndex = 1016
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(23, 159)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 16)
        Me.Label16.TabIndex = 1015
        Me.Label16.Text = "Tgl Lahir"
        '
        'TxtKota
        '
        Me.TxtKota.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKota.Location = New System.Drawing.Point(134, 126)
        Me.TxtKota.MaxLength = 50
        Me.TxtKota.Name = "TxtKota"
        Me.TxtKota.ReadOnly = True
        Me.TxtKota.Size = New System.Drawing.Size(189, 23)
        Me.TxtKota.TabIndex = 1014
        Me.TxtKota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAlamat
        '
        Me.TxtAlamat.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAlamat.Location = New System.Drawing.Point(134, 97)
        Me.TxtAlamat.MaxLength = 100
        Me.TxtAlamat.Name = "TxtAlamat"
        Me.TxtAlamat.ReadOnly = True
        Me.TxtAlamat.Size = New System.Drawing.Size(479, 23)
        Me.TxtAlamat.TabIndex = 1013
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 1012
        Me.Label5.Text = "Alamat"
        '
        'TxtAcc
        '
        Me.TxtAcc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAcc.Location = New System.Drawing.Point(458, 68)
        Me.TxtAcc.MaxLength = 15
        Me.TxtAcc.Name = "TxtAcc"
        Me.TxtAcc.ReadOnly = True
        Me.TxtAcc.Size = New System.Drawing.Size(103, 23)
        Me.TxtAcc.TabIndex = 1011
        Me.TxtAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtAcc.Visible = False
        '
        'CmbKCust
        '
        Me.CmbKCust.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbKCust.FormattingEnabled = True
        Me.CmbKCust.Location = New System.Drawing.Point(134, 38)
        Me.CmbKCust.Name = "CmbKCust"
        Me.CmbKCust.Size = New System.Drawing.Size(120, 24)
        Me.CmbKCust.TabIndex = 1007
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 1009
        Me.Label4.Text = "Kode Customer"
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(134, 68)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.Size = New System.Drawing.Size(322, 23)
        Me.TxtNamaCust.TabIndex = 1010
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(257, 39)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 1008
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 1011
        Me.Label6.Text = "Kode Jenis"
        '
        'CmbJenis
        '
        Me.CmbJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenis.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJenis.FormattingEnabled = True
        Me.CmbJenis.Location = New System.Drawing.Point(113, 27)
        Me.CmbJenis.Name = "CmbJenis"
        Me.CmbJenis.Size = New System.Drawing.Size(120, 24)
        Me.CmbJenis.TabIndex = 1010
        '
        'CmbMerk
        '
        Me.CmbMerk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMerk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMerk.FormattingEnabled = True
        Me.CmbMerk.Location = New System.Drawing.Point(113, 61)
        Me.CmbMerk.Name = "CmbMerk"
        Me.CmbMerk.Size = New System.Drawing.Size(120, 24)
        Me.CmbMerk.TabIndex = 1012
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdBarang.Location = New System.Drawing.Point(113, 95)
        Me.TxtKdBarang.MaxLength = 15
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(158, 23)
        Me.TxtKdBarang.TabIndex = 1020
        Me.TxtKdBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(19, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 1019
        Me.Label7.Text = "Kode Barang"
        '
        'TxtWarnaDial
        '
        Me.TxtWarnaDial.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWarnaDial.Location = New System.Drawing.Point(113, 128)
        Me.TxtWarnaDial.MaxLength = 15
        Me.TxtWarnaDial.Name = "TxtWarnaDial"
        Me.TxtWarnaDial.Size = New System.Drawing.Size(158, 23)
        Me.TxtWarnaDial.TabIndex = 1022
        Me.TxtWarnaDial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.TabIndex = 1021
        Me.Label8.Text = "Warna Dial"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 1023
        Me.Label9.Text = "Kode Merk"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 164)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 16)
        Me.Label10.TabIndex = 1024
        Me.Label10.Text = "Jenis Tali"
        '
        'TxtWarnaTali
        '
        Me.TxtWarnaTali.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWarnaTali.Location = New System.Drawing.Point(113, 194)
        Me.TxtWarnaTali.MaxLength = 15
        Me.TxtWarnaTali.Name = "TxtWarnaTali"
        Me.TxtWarnaTali.Size = New System.Drawing.Size(158, 23)
        Me.TxtWarnaTali.TabIndex = 1027
        Me.TxtWarnaTali.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(19, 197)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 16)
        Me.Label11.TabIndex = 1026
        Me.Label11.Text = "Warna Tali"
        '
        'CmbGaransi
        '
        Me.CmbGaransi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGaransi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbGaransi.FormattingEnabled = True
        Me.CmbGaransi.Location = New System.Drawing.Point(113, 227)
        Me.CmbGaransi.Name = "CmbGaransi"
        Me.CmbGaransi.Size = New System.Drawing.Size(120, 24)
        Me.CmbGaransi.TabIndex = 1028
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(19, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 16)
        Me.Label12.TabIndex = 1029
        Me.Label12.Text = "Status Garansi"
        '
        'TxtGaransi
        '
        Me.TxtGaransi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGaransi.Location = New System.Drawing.Point(236, 227)
        Me.TxtGaransi.MaxLength = 15
        Me.TxtGaransi.Name = "TxtGaransi"
        Me.TxtGaransi.Size = New System.Drawing.Size(66, 23)
        Me.TxtGaransi.TabIndex = 1030
        Me.TxtGaransi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbTeknisi
        '
        Me.CmbTeknisi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTeknisi.FormattingEnabled = True
        Me.CmbTeknisi.Location = New System.Drawing.Point(113, 261)
        Me.CmbTeknisi.Name = "CmbTeknisi"
        Me.CmbTeknisi.Size = New System.Drawing.Size(120, 24)
        Me.CmbTeknisi.TabIndex = 1031
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 264)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 1032
        Me.Label13.Text = "Teknisi"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(383, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(168, 16)
        Me.Label14.TabIndex = 1033
        Me.Label14.Text = "Kondisi pada saat dititipkan:"
        '
        'TxtKondisi
        '
        Me.TxtKondisi.Location = New System.Drawing.Point(386, 90)
        Me.TxtKondisi.Multiline = True
        Me.TxtKondisi.Name = "TxtKondisi"
        Me.TxtKondisi.Size = New System.Drawing.Size(377, 76)
        Me.TxtKondisi.TabIndex = 1034
        '
        'TxtPermintaan
        '
        Me.TxtPermintaan.Location = New System.Drawing.Point(386, 188)
        Me.TxtPermintaan.Multiline = True
        Me.TxtPermintaan.Name = "TxtPermintaan"
        Me.TxtPermintaan.Size = New System.Drawing.Size(377, 76)
        Me.TxtPermintaan.TabIndex = 1036
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(383, 171)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(124, 16)
        Me.Label15.TabIndex = 1035
        Me.Label15.Text = "Permintaan Service:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(12, 234)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(792, 350)
        Me.TabControl1.TabIndex = 1024
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.LCustomer)
        Me.TabPage5.Controls.Add(Me.ChkTglLahir)
        Me.TabPage5.Controls.Add(Me.ChkCustBaru)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.TxtKdCust)
        Me.TabPage5.Controls.Add(Me.TxtAlamat)
        Me.TabPage5.Controls.Add(Me.TxtNamaCust)
        Me.TabPage5.Controls.Add(Me.TxtKota)
        Me.TabPage5.Controls.Add(Me.TxtHP)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.CmbKCust)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.TglLahir)
        Me.TabPage5.Controls.Add(Me.TxtAcc)
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(784, 323)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Data Customer"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'LCustomer
        '
        Me.LCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader24, Me.ColumnHeader45, Me.ColumnHeader46, Me.ColumnHeader30, Me.ColumnHeader47, Me.ColumnHeader48})
        Me.LCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCustomer.FullRowSelect = True
        Me.LCustomer.GridLines = True
        Me.LCustomer.Location = New System.Drawing.Point(26, 254)
        Me.LCustomer.Name = "LCustomer"
        Me.LCustomer.Size = New System.Drawing.Size(735, 147)
        Me.LCustomer.TabIndex = 1029
        Me.LCustomer.UseCompatibleStateImageBehavior = False
        Me.LCustomer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Kategori"
        Me.ColumnHeader20.Width = 0
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Kode Customer"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 92
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Nama"
        Me.ColumnHeader24.Width = 214
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "Alamat"
        Me.ColumnHeader45.Width = 231
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "No HP"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader46.Width = 112
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Kode Acc"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 62
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "Kota"
        Me.ColumnHeader47.Width = 0
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "Tgl Lahir"
        Me.ColumnHeader48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader48.Width = 0
        '
        'ChkTglLahir
        '
        Me.ChkTglLahir.AutoSize = True
        Me.ChkTglLahir.Location = New System.Drawing.Point(265, 159)
        Me.ChkTglLahir.Name = "ChkTglLahir"
        Me.ChkTglLahir.Size = New System.Drawing.Size(155, 18)
        Me.ChkTglLahir.TabIndex = 2008
        Me.ChkTglLahir.Text = "Tidak bersedia memberi"
        Me.ChkTglLahir.UseVisualStyleBackColor = True
        '
        'ChkCustBaru
        '
        Me.ChkCustBaru.AutoSize = True
        Me.ChkCustBaru.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkCustBaru.Location = New System.Drawing.Point(134, 12)
        Me.ChkCustBaru.Name = "ChkCustBaru"
        Me.ChkCustBaru.Size = New System.Drawing.Size(131, 18)
        Me.ChkCustBaru.TabIndex = 2007
        Me.ChkCustBaru.Text = "CUSTOMER BARU"
        Me.ChkCustBaru.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(23, 188)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 16)
        Me.Label35.TabIndex = 1020
        Me.Label35.Text = "HP"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(23, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 16)
        Me.Label34.TabIndex = 1019
        Me.Label34.Text = "Nama Customer"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(23, 130)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(33, 16)
        Me.Label32.TabIndex = 1018
        Me.Label32.Text = "Kota"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CmbJenisTali)
        Me.TabPage1.Controls.Add(Me.TxtMerkLain)
        Me.TabPage1.Controls.Add(Me.ChkKirim)
        Me.TabPage1.Controls.Add(Me.TxtPermintaan)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.TxtKondisi)
        Me.TabPage1.Controls.Add(Me.TxtKdBarang)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.CmbTeknisi)
        Me.TabPage1.Controls.Add(Me.CmbMerk)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.TxtGaransi)
        Me.TabPage1.Controls.Add(Me.TxtWarnaDial)
        Me.TabPage1.Controls.Add(Me.CmbGaransi)
        Me.TabPage1.Controls.Add(Me.CmbJenis)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.TxtWarnaTali)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(784, 323)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Item Perbaikan"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CmbJenisTali
        '
        Me.CmbJenisTali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenisTali.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJenisTali.FormattingEnabled = True
        Me.CmbJenisTali.Location = New System.Drawing.Point(113, 161)
        Me.CmbJenisTali.Name = "CmbJenisTali"
        Me.CmbJenisTali.Size = New System.Drawing.Size(157, 24)
        Me.CmbJenisTali.TabIndex = 1039
        '
        'TxtMerkLain
        '
        Me.TxtMerkLain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMerkLain.Location = New System.Drawing.Point(236, 61)
        Me.TxtMerkLain.MaxLength = 20
        Me.TxtMerkLain.Name = "TxtMerkLain"
        Me.TxtMerkLain.Size = New System.Drawing.Size(134, 23)
        Me.TxtMerkLain.TabIndex = 1038
        Me.TxtMerkLain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkKirim
        '
        Me.ChkKirim.AutoSize = True
        Me.ChkKirim.Location = New System.Drawing.Point(386, 40)
        Me.ChkKirim.Name = "ChkKirim"
        Me.ChkKirim.Size = New System.Drawing.Size(115, 18)
        Me.ChkKirim.TabIndex = 1037
        Me.ChkKirim.Text = "Kirim ke Supplier"
        Me.ChkKirim.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TxtONJasa)
        Me.TabPage4.Controls.Add(Me.TxtONBarang)
        Me.TabPage4.Controls.Add(Me.TxtDiskonBarang)
        Me.TabPage4.Controls.Add(Me.Label43)
        Me.TabPage4.Controls.Add(Me.TxtGTotal)
        Me.TabPage4.Controls.Add(Me.Label42)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.TxtUrut)
        Me.TabPage4.Controls.Add(Me.TxtSTBarang)
        Me.TabPage4.Controls.Add(Me.TxtDiskonJasa)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.LJual)
        Me.TabPage4.Controls.Add(Me.TxtSTJasa)
        Me.TabPage4.Controls.Add(Me.TxtScanBarang)
        Me.TabPage4.Controls.Add(Me.TxtTotalBarang)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.TxtJlhBarang)
        Me.TabPage4.Controls.Add(Me.LJasa)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.TxtHJualBarang)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.TxtStockBarang)
        Me.TabPage4.Controls.Add(Me.TxtTotalJasa)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.TxtNamaBarang)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.TxtKodeBarang)
        Me.TabPage4.Controls.Add(Me.TxtHargaJasa)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.TxtKdJenis)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.TxtKodeJasa)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.TxtJlhJasa)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(784, 323)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Barang & Jasa Service"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TxtONJasa
        '
        Me.TxtONJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtONJasa.Location = New System.Drawing.Point(424, 276)
        Me.TxtONJasa.MaxLength = 4
        Me.TxtONJasa.Name = "TxtONJasa"
        Me.TxtONJasa.ReadOnly = True
        Me.TxtONJasa.Size = New System.Drawing.Size(41, 21)
        Me.TxtONJasa.TabIndex = 1035
        Me.TxtONJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtONJasa.Visible = False
        '
        'TxtONBarang
        '
        Me.TxtONBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtONBarang.Location = New System.Drawing.Point(424, 128)
        Me.TxtONBarang.MaxLength = 4
        Me.TxtONBarang.Name = "TxtONBarang"
        Me.TxtONBarang.ReadOnly = True
        Me.TxtONBarang.Size = New System.Drawing.Size(41, 21)
        Me.TxtONBarang.TabIndex = 1034
        Me.TxtONBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtONBarang.Visible = False
        '
        'TxtDiskonBarang
        '
        Me.TxtDiskonBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiskonBarang.Location = New System.Drawing.Point(615, 25)
        Me.TxtDiskonBarang.MaxLength = 6
        Me.TxtDiskonBarang.Name = "TxtDiskonBarang"
        Me.TxtDiskonBarang.Size = New System.Drawing.Size(59, 21)
        Me.TxtDiskonBarang.TabIndex = 1032
        Me.TxtDiskonBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(615, 6)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(59, 18)
        Me.Label43.TabIndex = 1033
        Me.Label43.Text = "Diskon"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtGTotal
        '
        Me.TxtGTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGTotal.Location = New System.Drawing.Point(654, 299)
        Me.TxtGTotal.MaxLength = 15
        Me.TxtGTotal.Name = "TxtGTotal"
        Me.TxtGTotal.ReadOnly = True
        Me.TxtGTotal.Size = New System.Drawing.Size(93, 21)
        Me.TxtGTotal.TabIndex = 1031
        Me.TxtGTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(491, 302)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(157, 13)
        Me.Label42.TabIndex = 1030
        Me.Label42.Text = "Grand Total Barang + Jasa"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(589, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 18)
        Me.Label3.TabIndex = 1028
        Me.Label3.Text = "Diskon"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtUrut
        '
        Me.TxtUrut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrut.Location = New System.Drawing.Point(377, 128)
        Me.TxtUrut.MaxLength = 4
        Me.TxtUrut.Name = "TxtUrut"
        Me.TxtUrut.ReadOnly = True
        Me.TxtUrut.Size = New System.Drawing.Size(41, 21)
        Me.TxtUrut.TabIndex = 1029
        Me.TxtUrut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtUrut.Visible = False
        '
        'TxtSTBarang
        '
        Me.TxtSTBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTBarang.Location = New System.Drawing.Point(664, 128)
        Me.TxtSTBarang.MaxLength = 15
        Me.TxtSTBarang.Name = "TxtSTBarang"
        Me.TxtSTBarang.ReadOnly = True
        Me.TxtSTBarang.Size = New System.Drawing.Size(94, 21)
        Me.TxtSTBarang.TabIndex = 1028
        Me.TxtSTBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDiskonJasa
        '
        Me.TxtDiskonJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiskonJasa.Location = New System.Drawing.Point(589, 174)
        Me.TxtDiskonJasa.MaxLength = 30
        Me.TxtDiskonJasa.Name = "TxtDiskonJasa"
        Me.TxtDiskonJasa.Size = New System.Drawing.Size(73, 21)
        Me.TxtDiskonJasa.TabIndex = 1027
        Me.TxtDiskonJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(573, 131)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(89, 13)
        Me.Label28.TabIndex = 1027
        Me.Label28.Text = "Sub Total Barang"
        '
        'LJual
        '
        Me.LJual.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader39, Me.ColumnHeader12, Me.ColumnHeader43, Me.ColumnHeader42})
        Me.LJual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJual.FullRowSelect = True
        Me.LJual.GridLines = True
        Me.LJual.Location = New System.Drawing.Point(6, 48)
        Me.LJual.Name = "LJual"
        Me.LJual.Size = New System.Drawing.Size(773, 79)
        Me.LJual.TabIndex = 1016
        Me.LJual.UseCompatibleStateImageBehavior = False
        Me.LJual.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Barang"
        Me.ColumnHeader8.Width = 319
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode Barang"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 141
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "H.Jual"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 111
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Jlh"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 34
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Diskon"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader39.Width = 62
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Total"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 82
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "Urut"
        Me.ColumnHeader43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader43.Width = 0
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Status"
        Me.ColumnHeader42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader42.Width = 0
        '
        'TxtSTJasa
        '
        Me.TxtSTJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTJasa.Location = New System.Drawing.Point(654, 276)
        Me.TxtSTJasa.MaxLength = 15
        Me.TxtSTJasa.Name = "TxtSTJasa"
        Me.TxtSTJasa.ReadOnly = True
        Me.TxtSTJasa.Size = New System.Drawing.Size(93, 21)
        Me.TxtSTJasa.TabIndex = 1026
        Me.TxtSTJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtScanBarang
        '
        Me.TxtScanBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtScanBarang.Location = New System.Drawing.Point(329, 25)
        Me.TxtScanBarang.MaxLength = 30
        Me.TxtScanBarang.Name = "TxtScanBarang"
        Me.TxtScanBarang.Size = New System.Drawing.Size(44, 21)
        Me.TxtScanBarang.TabIndex = 1015
        Me.TxtScanBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTotalBarang
        '
        Me.TxtTotalBarang.Enabled = False
        Me.TxtTotalBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalBarang.Location = New System.Drawing.Point(676, 25)
        Me.TxtTotalBarang.Name = "TxtTotalBarang"
        Me.TxtTotalBarang.ReadOnly = True
        Me.TxtTotalBarang.Size = New System.Drawing.Size(82, 21)
        Me.TxtTotalBarang.TabIndex = 1014
        Me.TxtTotalBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(572, 279)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(77, 13)
        Me.Label21.TabIndex = 1025
        Me.Label21.Text = "Sub Total Jasa"
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(676, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(82, 18)
        Me.Label23.TabIndex = 1013
        Me.Label23.Text = "Total"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJlhBarang
        '
        Me.TxtJlhBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlhBarang.Location = New System.Drawing.Point(579, 25)
        Me.TxtJlhBarang.MaxLength = 6
        Me.TxtJlhBarang.Name = "TxtJlhBarang"
        Me.TxtJlhBarang.Size = New System.Drawing.Size(34, 21)
        Me.TxtJlhBarang.TabIndex = 1007
        Me.TxtJlhBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LJasa
        '
        Me.LJasa.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader19, Me.ColumnHeader7, Me.ColumnHeader49})
        Me.LJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJasa.FullRowSelect = True
        Me.LJasa.GridLines = True
        Me.LJasa.Location = New System.Drawing.Point(6, 196)
        Me.LJasa.Name = "LJasa"
        Me.LJasa.Size = New System.Drawing.Size(772, 79)
        Me.LJasa.TabIndex = 31
        Me.LJasa.UseCompatibleStateImageBehavior = False
        Me.LJasa.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Kode Jasa Service"
        Me.ColumnHeader3.Width = 299
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kode Jenis"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 166
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Harga"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 74
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Jlh"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 42
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Diskon"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader19.Width = 72
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Total"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 83
        '
        'ColumnHeader49
        '
        Me.ColumnHeader49.Text = "Status"
        Me.ColumnHeader49.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader49.Width = 0
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(579, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 18)
        Me.Label24.TabIndex = 1012
        Me.Label24.Text = "Jlh"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHJualBarang
        '
        Me.TxtHJualBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHJualBarang.Location = New System.Drawing.Point(512, 25)
        Me.TxtHJualBarang.MaxLength = 10
        Me.TxtHJualBarang.Name = "TxtHJualBarang"
        Me.TxtHJualBarang.ReadOnly = True
        Me.TxtHJualBarang.Size = New System.Drawing.Size(65, 21)
        Me.TxtHJualBarang.TabIndex = 1006
        Me.TxtHJualBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(664, 153)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 18)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "Total"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(512, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(65, 18)
        Me.Label25.TabIndex = 1011
        Me.Label25.Text = "H.Jual"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtStockBarang
        '
        Me.TxtStockBarang.Enabled = False
        Me.TxtStockBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStockBarang.Location = New System.Drawing.Point(469, 25)
        Me.TxtStockBarang.Name = "TxtStockBarang"
        Me.TxtStockBarang.ReadOnly = True
        Me.TxtStockBarang.Size = New System.Drawing.Size(41, 21)
        Me.TxtStockBarang.TabIndex = 1010
        Me.TxtStockBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotalJasa
        '
        Me.TxtTotalJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalJasa.Location = New System.Drawing.Point(664, 174)
        Me.TxtTotalJasa.MaxLength = 30
        Me.TxtTotalJasa.Name = "TxtTotalJasa"
        Me.TxtTotalJasa.ReadOnly = True
        Me.TxtTotalJasa.Size = New System.Drawing.Size(81, 21)
        Me.TxtTotalJasa.TabIndex = 29
        Me.TxtTotalJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(469, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 18)
        Me.Label26.TabIndex = 1009
        Me.Label26.Text = "Stock"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNamaBarang
        '
        Me.TxtNamaBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaBarang.Location = New System.Drawing.Point(6, 25)
        Me.TxtNamaBarang.MaxLength = 60
        Me.TxtNamaBarang.Name = "TxtNamaBarang"
        Me.TxtNamaBarang.ReadOnly = True
        Me.TxtNamaBarang.Size = New System.Drawing.Size(322, 21)
        Me.TxtNamaBarang.TabIndex = 1005
        Me.TxtNamaBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(473, 153)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 18)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Harga"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(461, 18)
        Me.Label27.TabIndex = 1008
        Me.Label27.Text = "Barang"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKodeBarang
        '
        Me.TxtKodeBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKodeBarang.Location = New System.Drawing.Point(375, 25)
        Me.TxtKodeBarang.MaxLength = 30
        Me.TxtKodeBarang.Name = "TxtKodeBarang"
        Me.TxtKodeBarang.Size = New System.Drawing.Size(92, 21)
        Me.TxtKodeBarang.TabIndex = 1004
        Me.TxtKodeBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHargaJasa
        '
        Me.TxtHargaJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHargaJasa.Location = New System.Drawing.Point(473, 174)
        Me.TxtHargaJasa.MaxLength = 30
        Me.TxtHargaJasa.Name = "TxtHargaJasa"
        Me.TxtHargaJasa.ReadOnly = True
        Me.TxtHargaJasa.Size = New System.Drawing.Size(73, 21)
        Me.TxtHargaJasa.TabIndex = 27
        Me.TxtHargaJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 153)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(299, 18)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "Kode Jasa Service"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKdJenis
        '
        Me.TxtKdJenis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdJenis.Location = New System.Drawing.Point(307, 174)
        Me.TxtKdJenis.MaxLength = 30
        Me.TxtKdJenis.Name = "TxtKdJenis"
        Me.TxtKdJenis.Size = New System.Drawing.Size(164, 21)
        Me.TxtKdJenis.TabIndex = 23
        Me.TxtKdJenis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(548, 153)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 18)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Jlh"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKodeJasa
        '
        Me.TxtKodeJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKodeJasa.Location = New System.Drawing.Point(6, 174)
        Me.TxtKodeJasa.MaxLength = 30
        Me.TxtKodeJasa.Name = "TxtKodeJasa"
        Me.TxtKodeJasa.Size = New System.Drawing.Size(299, 21)
        Me.TxtKodeJasa.TabIndex = 21
        Me.TxtKodeJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(307, 153)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(164, 18)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "Kode Jenis"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJlhJasa
        '
        Me.TxtJlhJasa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlhJasa.Location = New System.Drawing.Point(548, 174)
        Me.TxtJlhJasa.MaxLength = 30
        Me.TxtJlhJasa.Name = "TxtJlhJasa"
        Me.TxtJlhJasa.Size = New System.Drawing.Size(39, 21)
        Me.TxtJlhJasa.TabIndex = 25
        Me.TxtJlhJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.Preview)
        Me.TabPage2.Controls.Add(Me.BtnStart)
        Me.TabPage2.Controls.Add(Me.picCapture)
        Me.TabPage2.Controls.Add(Me.BtnAdd)
        Me.TabPage2.Controls.Add(Me.LvFoto)
        Me.TabPage2.Controls.Add(Me.BtnStop)
        Me.TabPage2.Controls.Add(Me.BtnCapture)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(784, 323)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Foto Item Perbaikan"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(589, 291)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(136, 27)
        Me.Label41.TabIndex = 1033
        Me.Label41.Text = "Klik 1x untuk display foto, klik 2x untuk hapus foto."
        '
        'Preview
        '
        Me.Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Preview.Location = New System.Drawing.Point(593, 6)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(186, 138)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Preview.TabIndex = 1032
        Me.Preview.TabStop = False
        '
        'BtnStart
        '
        Me.BtnStart.Location = New System.Drawing.Point(437, 5)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(152, 27)
        Me.BtnStart.TabIndex = 1031
        Me.BtnStart.Text = "Start Camera"
        '
        'picCapture
        '
        Me.picCapture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCapture.Location = New System.Drawing.Point(5, 6)
        Me.picCapture.Name = "picCapture"
        Me.picCapture.Size = New System.Drawing.Size(429, 313)
        Me.picCapture.TabIndex = 1025
        Me.picCapture.TabStop = False
        '
        'BtnAdd
        '
        Me.BtnAdd.BackColor = System.Drawing.Color.Transparent
        Me.BtnAdd.ForeColor = System.Drawing.Color.Black
        Me.BtnAdd.Location = New System.Drawing.Point(437, 83)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(152, 27)
        Me.BtnAdd.TabIndex = 1030
        Me.BtnAdd.Text = "Add"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'LvFoto
        '
        Me.LvFoto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LvFoto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvFoto.FullRowSelect = True
        Me.LvFoto.GridLines = True
        Me.LvFoto.Location = New System.Drawing.Point(438, 111)
        Me.LvFoto.Name = "LvFoto"
        Me.LvFoto.Size = New System.Drawing.Size(150, 208)
        Me.LvFoto.TabIndex = 1029
        Me.LvFoto.UseCompatibleStateImageBehavior = False
        Me.LvFoto.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nomor Foto"
        Me.ColumnHeader1.Width = 120
        '
        'BtnStop
        '
        Me.BtnStop.Location = New System.Drawing.Point(437, 31)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(152, 27)
        Me.BtnStop.TabIndex = 1027
        Me.BtnStop.Text = "Stop Camera"
        '
        'BtnCapture
        '
        Me.BtnCapture.Location = New System.Drawing.Point(437, 57)
        Me.BtnCapture.Name = "BtnCapture"
        Me.BtnCapture.Size = New System.Drawing.Size(152, 27)
        Me.BtnCapture.TabIndex = 1028
        Me.BtnCapture.Text = "Capture"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label40)
        Me.TabPage6.Controls.Add(Me.TxtTotal)
        Me.TabPage6.Controls.Add(Me.CmbGCB)
        Me.TabPage6.Controls.Add(Me.TxtTSisa)
        Me.TabPage6.Controls.Add(Me.Label36)
        Me.TabPage6.Controls.Add(Me.Label33)
        Me.TabPage6.Controls.Add(Me.Label37)
        Me.TabPage6.Controls.Add(Me.TxtTDP)
        Me.TabPage6.Controls.Add(Me.TxtCharge)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Controls.Add(Me.LCB)
        Me.TabPage6.Controls.Add(Me.TxtTBJ)
        Me.TabPage6.Controls.Add(Me.Label38)
        Me.TabPage6.Controls.Add(Me.Label30)
        Me.TabPage6.Controls.Add(Me.CmbCB)
        Me.TabPage6.Controls.Add(Me.Label39)
        Me.TabPage6.Controls.Add(Me.TxtCBJlh)
        Me.TabPage6.Location = New System.Drawing.Point(4, 23)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(784, 323)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Pembayaran"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(328, 280)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 14)
        Me.Label40.TabIndex = 1038
        Me.Label40.Text = "Total"
        '
        'TxtTotal
        '
        Me.TxtTotal.Location = New System.Drawing.Point(369, 276)
        Me.TxtTotal.MaxLength = 30
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(127, 22)
        Me.TxtTotal.TabIndex = 1037
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbGCB
        '
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = True
        Me.CmbGCB.Location = New System.Drawing.Point(418, 20)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(174, 22)
        Me.CmbGCB.TabIndex = 1014
        '
        'TxtTSisa
        '
        Me.TxtTSisa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTSisa.Location = New System.Drawing.Point(175, 73)
        Me.TxtTSisa.MaxLength = 15
        Me.TxtTSisa.Name = "TxtTSisa"
        Me.TxtTSisa.ReadOnly = True
        Me.TxtTSisa.Size = New System.Drawing.Size(143, 23)
        Me.TxtTSisa.TabIndex = 1036
        Me.TxtTSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(346, 23)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(58, 14)
        Me.Label36.TabIndex = 1015
        Me.Label36.Text = "Group CB"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(30, 74)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(143, 20)
        Me.Label33.TabIndex = 1035
        Me.Label33.Text = "Sisa Pembayaran"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(546, 77)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(67, 14)
        Me.Label37.TabIndex = 1013
        Me.Label37.Text = "Charge Rp."
        '
        'TxtTDP
        '
        Me.TxtTDP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTDP.Location = New System.Drawing.Point(175, 46)
        Me.TxtTDP.MaxLength = 15
        Me.TxtTDP.Name = "TxtTDP"
        Me.TxtTDP.Size = New System.Drawing.Size(143, 23)
        Me.TxtTDP.TabIndex = 1034
        Me.TxtTDP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCharge
        '
        Me.TxtCharge.Location = New System.Drawing.Point(620, 74)
        Me.TxtCharge.MaxLength = 30
        Me.TxtCharge.Name = "TxtCharge"
        Me.TxtCharge.ReadOnly = True
        Me.TxtCharge.Size = New System.Drawing.Size(125, 22)
        Me.TxtCharge.TabIndex = 1009
        Me.TxtCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(30, 47)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(143, 20)
        Me.Label31.TabIndex = 1033
        Me.Label31.Text = "Down Payment (DP)"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LCB
        '
        Me.LCB.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader29, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader50, Me.ColumnHeader51})
        Me.LCB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCB.FullRowSelect = True
        Me.LCB.GridLines = True
        Me.LCB.Location = New System.Drawing.Point(33, 106)
        Me.LCB.Name = "LCB"
        Me.LCB.Size = New System.Drawing.Size(712, 168)
        Me.LCB.TabIndex = 1012
        Me.LCB.UseCompatibleStateImageBehavior = False
        Me.LCB.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Cara Bayar"
        Me.ColumnHeader2.Width = 334
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Jumlah"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader29.Width = 126
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Charge"
        Me.ColumnHeader35.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader35.Width = 116
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Account"
        Me.ColumnHeader38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader38.Width = 102
        '
        'ColumnHeader50
        '
        Me.ColumnHeader50.Text = "%Charge"
        Me.ColumnHeader50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader50.Width = 0
        '
        'ColumnHeader51
        '
        Me.ColumnHeader51.Text = "Group CB"
        Me.ColumnHeader51.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader51.Width = 0
        '
        'TxtTBJ
        '
        Me.TxtTBJ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTBJ.Location = New System.Drawing.Point(175, 19)
        Me.TxtTBJ.MaxLength = 15
        Me.TxtTBJ.Name = "TxtTBJ"
        Me.TxtTBJ.ReadOnly = True
        Me.TxtTBJ.Size = New System.Drawing.Size(143, 23)
        Me.TxtTBJ.TabIndex = 1032
        Me.TxtTBJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(346, 77)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(44, 14)
        Me.Label38.TabIndex = 1011
        Me.Label38.Text = "Jumlah"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(30, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(143, 20)
        Me.Label30.TabIndex = 1031
        Me.Label30.Text = "Total Barang dan Jasa"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbCB
        '
        Me.CmbCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCB.FormattingEnabled = True
        Me.CmbCB.Location = New System.Drawing.Point(418, 47)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(221, 22)
        Me.CmbCB.TabIndex = 1007
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(346, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(63, 14)
        Me.Label39.TabIndex = 1010
        Me.Label39.Text = "Cara Bayar"
        '
        'TxtCBJlh
        '
        Me.TxtCBJlh.Location = New System.Drawing.Point(418, 74)
        Me.TxtCBJlh.MaxLength = 30
        Me.TxtCBJlh.Name = "TxtCBJlh"
        Me.TxtCBJlh.Size = New System.Drawing.Size(121, 22)
        Me.TxtCBJlh.TabIndex = 1008
        Me.TxtCBJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lstDevices
        '
        Me.lstDevices.ItemHeight = 14
        Me.lstDevices.Location = New System.Drawing.Point(810, 680)
        Me.lstDevices.Name = "lstDevices"
        Me.lstDevices.Size = New System.Drawing.Size(184, 46)
        Me.lstDevices.TabIndex = 1026
        Me.lstDevices.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnCetak)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(810, 230)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(143, 157)
        Me.GroupBox3.TabIndex = 1025
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(6, 120)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(131, 27)
        Me.BtnExit.TabIndex = 34
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(6, 94)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(131, 27)
        Me.BtnRefresh.TabIndex = 33
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(6, 68)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(131, 27)
        Me.BtnCetak.TabIndex = 32
        Me.BtnCetak.Text = "&Cetak Ulang Kwitansi"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(6, 42)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(131, 27)
        Me.BtnHapus.TabIndex = 31
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(6, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(131, 27)
        Me.BtnSimpan.TabIndex = 30
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader25, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader41, Me.ColumnHeader44})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(810, 522)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(773, 146)
        Me.LBarang.TabIndex = 1026
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "SO"
        Me.ColumnHeader22.Width = 76
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Jenis"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 68
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Merk"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader25.Width = 47
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Kategori"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader31.Width = 72
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Kode Barang"
        Me.ColumnHeader32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader32.Width = 131
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Kode Modal"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader33.Width = 77
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Kode Supp"
        Me.ColumnHeader34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader34.Width = 77
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "Stock"
        Me.ColumnHeader36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader36.Width = 55
        '
        'ColumnHeader37
        '
        Me.ColumnHeader37.Text = "Harga Jual"
        Me.ColumnHeader37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader37.Width = 79
        '
        'ColumnHeader41
        '
        Me.ColumnHeader41.Text = "NF_Pembelian"
        Me.ColumnHeader41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader41.Width = 100
        '
        'ColumnHeader44
        '
        Me.ColumnHeader44.Text = "Urut"
        Me.ColumnHeader44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader44.Width = 61
        '
        'LService
        '
        Me.LService.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader40})
        Me.LService.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LService.FullRowSelect = True
        Me.LService.GridLines = True
        Me.LService.Location = New System.Drawing.Point(3, 17)
        Me.LService.Name = "LService"
        Me.LService.Size = New System.Drawing.Size(935, 147)
        Me.LService.TabIndex = 1
        Me.LService.UseCompatibleStateImageBehavior = False
        Me.LService.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "No Faktur"
        Me.ColumnHeader13.Width = 88
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Tanggal"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 71
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Customer"
        Me.ColumnHeader15.Width = 200
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Barang"
        Me.ColumnHeader16.Width = 300
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Kondisi"
        Me.ColumnHeader17.Width = 400
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Permintaan"
        Me.ColumnHeader18.Width = 400
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "Cetak SPK"
        Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader40.Width = 70
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CetakSPKToolStripMenuItem, Me.BatalSPKToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(128, 48)
        '
        'CetakSPKToolStripMenuItem
        '
        Me.CetakSPKToolStripMenuItem.Name = "CetakSPKToolStripMenuItem"
        Me.CetakSPKToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.CetakSPKToolStripMenuItem.Text = "Cetak SP&K"
        '
        'BatalSPKToolStripMenuItem
        '
        Me.BatalSPKToolStripMenuItem.Name = "BatalSPKToolStripMenuItem"
        Me.BatalSPKToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.BatalSPKToolStripMenuItem.Text = "&Batal SPK"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnCari)
        Me.GroupBox2.Controls.Add(Me.TxtValue)
        Me.GroupBox2.Controls.Add(Me.CmbParam)
        Me.GroupBox2.Controls.Add(Me.ChkParam)
        Me.GroupBox2.Controls.Add(Me.Tgl2)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Tgl1)
        Me.GroupBox2.Controls.Add(Me.ChkTgl)
        Me.GroupBox2.Controls.Add(Me.LService)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(941, 192)
        Me.GroupBox2.TabIndex = 1028
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Service"
        '
        'BtnCari
        '
        Me.BtnCari.Location = New System.Drawing.Point(842, 165)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(57, 24)
        Me.BtnCari.TabIndex = 1035
        Me.BtnCari.Text = "Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        '
        'TxtValue
        '
        Me.TxtValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtValue.Location = New System.Drawing.Point(726, 166)
        Me.TxtValue.MaxLength = 30
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(115, 22)
        Me.TxtValue.TabIndex = 1034
        '
        'CmbParam
        '
        Me.CmbParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParam.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbParam.FormattingEnabled = True
        Me.CmbParam.Location = New System.Drawing.Point(594, 166)
        Me.CmbParam.Name = "CmbParam"
        Me.CmbParam.Size = New System.Drawing.Size(131, 22)
        Me.CmbParam.TabIndex = 1033
        '
        'ChkParam
        '
        Me.ChkParam.AutoSize = True
        Me.ChkParam.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkParam.Location = New System.Drawing.Point(508, 168)
        Me.ChkParam.Name = "ChkParam"
        Me.ChkParam.Size = New System.Drawing.Size(82, 18)
        Me.ChkParam.TabIndex = 1032
        Me.ChkParam.Text = "Parameter"
        Me.ChkParam.UseVisualStyleBackColor = True
        '
        'Tgl2
        '
        Me.Tgl2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tgl2.Location = New System.Drawing.Point(304, 166)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(196, 22)
        Me.Tgl2.TabIndex = 1031
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(277, 169)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(24, 14)
        Me.Label29.TabIndex = 1030
        Me.Label29.Text = "s/d"
        '
        'Tgl1
        '
        Me.Tgl1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tgl1.Location = New System.Drawing.Point(78, 166)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(196, 22)
        Me.Tgl1.TabIndex = 1029
        '
        'ChkTgl
        '
        Me.ChkTgl.AutoSize = True
        Me.ChkTgl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTgl.Location = New System.Drawing.Point(6, 168)
        Me.ChkTgl.Name = "ChkTgl"
        Me.ChkTgl.Size = New System.Drawing.Size(69, 18)
        Me.ChkTgl.TabIndex = 1028
        Me.ChkTgl.Text = "Tanggal"
        Me.ChkTgl.UseVisualStyleBackColor = True
        '
        'LJasaCari
        '
        Me.LJasaCari.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28})
        Me.LJasaCari.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJasaCari.FullRowSelect = True
        Me.LJasaCari.GridLines = True
        Me.LJasaCari.Location = New System.Drawing.Point(810, 403)
        Me.LJasaCari.Name = "LJasaCari"
        Me.LJasaCari.Size = New System.Drawing.Size(570, 113)
        Me.LJasaCari.TabIndex = 1030
        Me.LJasaCari.UseCompatibleStateImageBehavior = False
        Me.LJasaCari.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Kode Jasa Service"
        Me.ColumnHeader26.Width = 172
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Kode Jenis"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 166
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Harga"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 74
        '
        'CmbLamaGaransi
        '
        Me.CmbLamaGaransi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLamaGaransi.FormattingEnabled = True
        Me.CmbLamaGaransi.Location = New System.Drawing.Point(560, 205)
        Me.CmbLamaGaransi.Name = "CmbLamaGaransi"
        Me.CmbLamaGaransi.Size = New System.Drawing.Size(56, 22)
        Me.CmbLamaGaransi.TabIndex = 2001
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(478, 208)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(77, 14)
        Me.Label44.TabIndex = 2002
        Me.Label44.Text = "Lama Garansi"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(619, 209)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(23, 14)
        Me.Label45.TabIndex = 2003
        Me.Label45.Text = "Bln"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.LightGreen
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(757, 205)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(98, 20)
        Me.Label46.TabIndex = 2004
        Me.Label46.Text = "Belum Cetak SPK"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.SkyBlue
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(855, 205)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(98, 20)
        Me.Label47.TabIndex = 2005
        Me.Label47.Text = "Sudah Cetak SPK"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkInput
        '
        Me.ChkInput.AutoSize = True
        Me.ChkInput.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkInput.Location = New System.Drawing.Point(654, 207)
        Me.ChkInput.Name = "ChkInput"
        Me.ChkInput.Size = New System.Drawing.Size(100, 18)
        Me.ChkInput.TabIndex = 2006
        Me.ChkInput.Text = "INPUT BARU"
        Me.ChkInput.UseVisualStyleBackColor = True
        '
        'Service_Jam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(963, 593)
        Me.Controls.Add(Me.ChkInput)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.CmbLamaGaransi)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.LBarang)
        Me.Controls.Add(Me.lstDevices)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.LJasaCari)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglFaktur)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam **"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
