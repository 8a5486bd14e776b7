<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.LCustomer = New System.Windows.Forms.ListView
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtKdCust = New System.Windows.Forms.TextBox
        Me.TxtNamaCust = New System.Windows.Forms.TextBox
        Me.TxtHP = New System.Windows.Forms.TextBox
        Me.CmbKCust = New System.Windows.Forms.ComboBox
        Me.CmbJenisTali = New System.Windows.Forms.ComboBox
        Me.TxtMerkLain = New System.Windows.Forms.TextBox
        Me.TxtPermintaan = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtKondisi = New System.Windows.Forms.TextBox
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.CmbTeknisi = New System.Windows.Forms.ComboBox
        Me.CmbMerk = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtWarnaDial = New System.Windows.Forms.TextBox
        Me.CmbJenis = New System.Windows.Forms.ComboBox
        Me.TxtWarnaTali = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LvJam = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TxtBiayaService = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader44 = New System.Windows.Forms.ColumnHeader
        Me.Label19 = New System.Windows.Forms.Label
        Me.CmbId = New System.Windows.Forms.ComboBox
        Me.TglGaransi = New System.Windows.Forms.DateTimePicker
        Me.TxtAcc = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.CmbGaransi = New System.Windows.Forms.ComboBox
        Me.TxtSTJasa = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.TxtDiskonBarang = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.TxtUrut = New System.Windows.Forms.TextBox
        Me.TxtSTBarang = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.LJual = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader43 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.TxtScanBarang = New System.Windows.Forms.TextBox
        Me.TxtTotalBarang = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtJlhBarang = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TxtHJualBarang = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtStockBarang = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtNamaBarang = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtKodeBarang = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lstDevices = New System.Windows.Forms.ListBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Preview = New System.Windows.Forms.PictureBox
        Me.BtnStart = New System.Windows.Forms.Button
        Me.picCapture = New System.Windows.Forms.PictureBox
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.LvFoto = New System.Windows.Forms.ListView
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.BtnStop = New System.Windows.Forms.Button
        Me.BtnCapture = New System.Windows.Forms.Button
        Me.RBNew = New System.Windows.Forms.RadioButton
        Me.RBOld = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.LvKet = New System.Windows.Forms.ListView
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.BtnTampil = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Pic1 = New System.Windows.Forms.PictureBox
        Me.BtnRef = New System.Windows.Forms.Button
        Me.LvDetail = New System.Windows.Forms.ListView
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader47 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader48 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader49 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader50 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader51 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader52 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader53 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader54 = New System.Windows.Forms.ColumnHeader
        Me.LvHeader = New System.Windows.Forms.ListView
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader56 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader45 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader46 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader55 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LblID = New System.Windows.Forms.Label
        Me.LblNoFak = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(346, 6)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.Size = New System.Drawing.Size(124, 23)
        Me.TxtNoFaktur.TabIndex = 2004
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(278, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2003
        Me.Label2.Text = "No Faktur"
        '
        'TglFaktur
        '
        Me.TglFaktur.Location = New System.Drawing.Point(69, 6)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 23)
        Me.TglFaktur.TabIndex = 2002
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 2001
        Me.Label1.Text = "Tanggal"
        '
        'LCustomer
        '
        Me.LCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LCustomer.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCustomer.FullRowSelect = True
        Me.LCustomer.GridLines = True
        Me.LCustomer.Location = New System.Drawing.Point(978, 12)
        Me.LCustomer.Name = "LCustomer"
        Me.LCustomer.Size = New System.Drawing.Size(410, 148)
        Me.LCustomer.TabIndex = 2023
        Me.LCustomer.UseCompatibleStateImageBehavior = False
        Me.LCustomer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Kode Customer"
        Me.ColumnHeader20.Width = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nama"
        Me.ColumnHeader1.Width = 271
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "No HP"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 112
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(361, 62)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(80, 16)
        Me.Label34.TabIndex = 2021
        Me.Label34.Text = "Nama/No HP"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 2011
        Me.Label4.Text = "Kode Customer"
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(237, 58)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.ReadOnly = True
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 5
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(450, 58)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.Size = New System.Drawing.Size(275, 23)
        Me.TxtNamaCust.TabIndex = 6
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHP.Location = New System.Drawing.Point(725, 58)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.Size = New System.Drawing.Size(111, 23)
        Me.TxtHP.TabIndex = 7
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbKCust
        '
        Me.CmbKCust.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbKCust.FormattingEnabled = True
        Me.CmbKCust.Location = New System.Drawing.Point(115, 58)
        Me.CmbKCust.Name = "CmbKCust"
        Me.CmbKCust.Size = New System.Drawing.Size(120, 24)
        Me.CmbKCust.TabIndex = 4
        '
        'CmbJenisTali
        '
        Me.CmbJenisTali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenisTali.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJenisTali.FormattingEnabled = True
        Me.CmbJenisTali.Location = New System.Drawing.Point(673, 27)
        Me.CmbJenisTali.Name = "CmbJenisTali"
        Me.CmbJenisTali.Size = New System.Drawing.Size(116, 24)
        Me.CmbJenisTali.TabIndex = 14
        '
        'TxtMerkLain
        '
        Me.TxtMerkLain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMerkLain.Location = New System.Drawing.Point(255, 28)
        Me.TxtMerkLain.MaxLength = 20
        Me.TxtMerkLain.Name = "TxtMerkLain"
        Me.TxtMerkLain.Size = New System.Drawing.Size(134, 23)
        Me.TxtMerkLain.TabIndex = 11
        Me.TxtMerkLain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPermintaan
        '
        Me.TxtPermintaan.Location = New System.Drawing.Point(446, 53)
        Me.TxtPermintaan.MaxLength = 80
        Me.TxtPermintaan.Name = "TxtPermintaan"
        Me.TxtPermintaan.Size = New System.Drawing.Size(278, 23)
        Me.TxtPermintaan.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 22)
        Me.Label6.TabIndex = 2029
        Me.Label6.Text = "Kode Jenis"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(367, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 16)
        Me.Label15.TabIndex = 2046
        Me.Label15.Text = "Permintaan:"
        '
        'TxtKondisi
        '
        Me.TxtKondisi.Location = New System.Drawing.Point(85, 53)
        Me.TxtKondisi.MaxLength = 80
        Me.TxtKondisi.Name = "TxtKondisi"
        Me.TxtKondisi.Size = New System.Drawing.Size(280, 23)
        Me.TxtKondisi.TabIndex = 16
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdBarang.Location = New System.Drawing.Point(390, 28)
        Me.TxtKdBarang.MaxLength = 15
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(175, 23)
        Me.TxtKdBarang.TabIndex = 12
        Me.TxtKdBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 2044
        Me.Label14.Text = "Kondisi Jam:"
        '
        'CmbTeknisi
        '
        Me.CmbTeknisi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTeknisi.FormattingEnabled = True
        Me.CmbTeknisi.Location = New System.Drawing.Point(115, 83)
        Me.CmbTeknisi.Name = "CmbTeknisi"
        Me.CmbTeknisi.Size = New System.Drawing.Size(120, 24)
        Me.CmbTeknisi.TabIndex = 8
        '
        'CmbMerk
        '
        Me.CmbMerk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMerk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMerk.FormattingEnabled = True
        Me.CmbMerk.Location = New System.Drawing.Point(134, 28)
        Me.CmbMerk.Name = "CmbMerk"
        Me.CmbMerk.Size = New System.Drawing.Size(120, 24)
        Me.CmbMerk.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 87)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 2043
        Me.Label13.Text = "Teknisi"
        '
        'TxtWarnaDial
        '
        Me.TxtWarnaDial.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWarnaDial.Location = New System.Drawing.Point(566, 28)
        Me.TxtWarnaDial.MaxLength = 15
        Me.TxtWarnaDial.Name = "TxtWarnaDial"
        Me.TxtWarnaDial.Size = New System.Drawing.Size(106, 23)
        Me.TxtWarnaDial.TabIndex = 13
        Me.TxtWarnaDial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbJenis
        '
        Me.CmbJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenis.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJenis.FormattingEnabled = True
        Me.CmbJenis.Location = New System.Drawing.Point(6, 28)
        Me.CmbJenis.Name = "CmbJenis"
        Me.CmbJenis.Size = New System.Drawing.Size(127, 24)
        Me.CmbJenis.TabIndex = 9
        '
        'TxtWarnaTali
        '
        Me.TxtWarnaTali.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWarnaTali.Location = New System.Drawing.Point(791, 28)
        Me.TxtWarnaTali.MaxLength = 15
        Me.TxtWarnaTali.Name = "TxtWarnaTali"
        Me.TxtWarnaTali.Size = New System.Drawing.Size(104, 23)
        Me.TxtWarnaTali.TabIndex = 15
        Me.TxtWarnaTali.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(791, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 22)
        Me.Label10.TabIndex = 2053
        Me.Label10.Text = "Warna Tali"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(673, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 22)
        Me.Label8.TabIndex = 2052
        Me.Label8.Text = "Jenis Tali"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(566, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 22)
        Me.Label7.TabIndex = 2051
        Me.Label7.Text = "Warna Dial"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(390, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(174, 22)
        Me.Label9.TabIndex = 2050
        Me.Label9.Text = "Kode Barang"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(134, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(255, 22)
        Me.Label17.TabIndex = 2030
        Me.Label17.Text = "Kode Merk"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 16)
        Me.Label5.TabIndex = 2053
        Me.Label5.Text = "Jenis Customer"
        '
        'LvJam
        '
        Me.LvJam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader17})
        Me.LvJam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvJam.FullRowSelect = True
        Me.LvJam.GridLines = True
        Me.LvJam.Location = New System.Drawing.Point(6, 78)
        Me.LvJam.Name = "LvJam"
        Me.LvJam.Size = New System.Drawing.Size(915, 214)
        Me.LvJam.TabIndex = 18
        Me.LvJam.UseCompatibleStateImageBehavior = False
        Me.LvJam.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kode Jenis"
        Me.ColumnHeader4.Width = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kode Merk"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kode Barang"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 150
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Warna Dial"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 80
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Jenis Tali"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 80
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Warna Tali"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 80
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Kondisi"
        Me.ColumnHeader10.Width = 300
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Permintaan"
        Me.ColumnHeader11.Width = 300
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "B.Service"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 80
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(15, 113)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(934, 327)
        Me.TabControl1.TabIndex = 2071
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TxtBiayaService)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.LvJam)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.TxtWarnaDial)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.TxtWarnaTali)
        Me.TabPage1.Controls.Add(Me.CmbJenisTali)
        Me.TabPage1.Controls.Add(Me.TxtKdBarang)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.CmbMerk)
        Me.TabPage1.Controls.Add(Me.TxtPermintaan)
        Me.TabPage1.Controls.Add(Me.CmbJenis)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.TxtMerkLain)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.TxtKondisi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(926, 298)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Identitas Jam"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TxtBiayaService
        '
        Me.TxtBiayaService.Location = New System.Drawing.Point(818, 53)
        Me.TxtBiayaService.MaxLength = 10
        Me.TxtBiayaService.Name = "TxtBiayaService"
        Me.TxtBiayaService.Size = New System.Drawing.Size(77, 23)
        Me.TxtBiayaService.TabIndex = 2054
        Me.TxtBiayaService.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(729, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 16)
        Me.Label16.TabIndex = 2055
        Me.Label16.Text = "Biaya Service"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LBarang)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.CmbId)
        Me.TabPage2.Controls.Add(Me.TglGaransi)
        Me.TabPage2.Controls.Add(Me.TxtAcc)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.CmbGaransi)
        Me.TabPage2.Controls.Add(Me.TxtSTJasa)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.TxtTotal)
        Me.TabPage2.Controls.Add(Me.TxtDiskonBarang)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.TxtUrut)
        Me.TabPage2.Controls.Add(Me.TxtSTBarang)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.LJual)
        Me.TabPage2.Controls.Add(Me.TxtScanBarang)
        Me.TabPage2.Controls.Add(Me.TxtTotalBarang)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.TxtJlhBarang)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.TxtHJualBarang)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.TxtStockBarang)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.TxtNamaBarang)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.TxtKodeBarang)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(926, 298)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Barang & Jasa"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader25, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader41, Me.ColumnHeader44})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(-196, 253)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(773, 146)
        Me.LBarang.TabIndex = 2076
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
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(128, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(101, 16)
        Me.Label19.TabIndex = 2108
        Me.Label19.Text = "Tanggal Garansi"
        '
        'CmbId
        '
        Me.CmbId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbId.FormattingEnabled = True
        Me.CmbId.Location = New System.Drawing.Point(552, 73)
        Me.CmbId.Name = "CmbId"
        Me.CmbId.Size = New System.Drawing.Size(264, 24)
        Me.CmbId.TabIndex = 2078
        '
        'TglGaransi
        '
        Me.TglGaransi.Enabled = False
        Me.TglGaransi.Location = New System.Drawing.Point(236, 74)
        Me.TglGaransi.Name = "TglGaransi"
        Me.TglGaransi.Size = New System.Drawing.Size(200, 23)
        Me.TglGaransi.TabIndex = 2107
        '
        'TxtAcc
        '
        Me.TxtAcc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAcc.Location = New System.Drawing.Point(475, 166)
        Me.TxtAcc.MaxLength = 30
        Me.TxtAcc.Name = "TxtAcc"
        Me.TxtAcc.ReadOnly = True
        Me.TxtAcc.Size = New System.Drawing.Size(111, 23)
        Me.TxtAcc.TabIndex = 2075
        Me.TxtAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtAcc.Visible = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(440, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 21)
        Me.Label18.TabIndex = 2077
        Me.Label18.Text = "Identitas Barang"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbGaransi
        '
        Me.CmbGaransi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGaransi.FormattingEnabled = True
        Me.CmbGaransi.Location = New System.Drawing.Point(62, 74)
        Me.CmbGaransi.Name = "CmbGaransi"
        Me.CmbGaransi.Size = New System.Drawing.Size(60, 24)
        Me.CmbGaransi.TabIndex = 2106
        '
        'TxtSTJasa
        '
        Me.TxtSTJasa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTJasa.Location = New System.Drawing.Point(776, 272)
        Me.TxtSTJasa.MaxLength = 15
        Me.TxtSTJasa.Name = "TxtSTJasa"
        Me.TxtSTJasa.ReadOnly = True
        Me.TxtSTJasa.Size = New System.Drawing.Size(115, 23)
        Me.TxtSTJasa.TabIndex = 2025
        Me.TxtSTJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(667, 276)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 16)
        Me.Label12.TabIndex = 2024
        Me.Label12.Text = "Sub Total Jasa"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(51, 16)
        Me.Label20.TabIndex = 2105
        Me.Label20.Text = "Garansi"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 2023
        Me.Label3.Text = "Total Service"
        '
        'TxtTotal
        '
        Me.TxtTotal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(98, 4)
        Me.TxtTotal.MaxLength = 15
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(111, 23)
        Me.TxtTotal.TabIndex = 2022
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDiskonBarang
        '
        Me.TxtDiskonBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiskonBarang.Location = New System.Drawing.Point(699, 49)
        Me.TxtDiskonBarang.MaxLength = 6
        Me.TxtDiskonBarang.Name = "TxtDiskonBarang"
        Me.TxtDiskonBarang.Size = New System.Drawing.Size(76, 23)
        Me.TxtDiskonBarang.TabIndex = 1069
        Me.TxtDiskonBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(699, 30)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 18)
        Me.Label43.TabIndex = 1070
        Me.Label43.Text = "Diskon"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtUrut
        '
        Me.TxtUrut.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrut.Location = New System.Drawing.Point(879, 6)
        Me.TxtUrut.MaxLength = 4
        Me.TxtUrut.Name = "TxtUrut"
        Me.TxtUrut.ReadOnly = True
        Me.TxtUrut.Size = New System.Drawing.Size(41, 23)
        Me.TxtUrut.TabIndex = 1066
        Me.TxtUrut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtUrut.Visible = False
        '
        'TxtSTBarang
        '
        Me.TxtSTBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTBarang.Location = New System.Drawing.Point(776, 248)
        Me.TxtSTBarang.MaxLength = 15
        Me.TxtSTBarang.Name = "TxtSTBarang"
        Me.TxtSTBarang.ReadOnly = True
        Me.TxtSTBarang.Size = New System.Drawing.Size(115, 23)
        Me.TxtSTBarang.TabIndex = 1065
        Me.TxtSTBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(667, 252)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(107, 16)
        Me.Label28.TabIndex = 1062
        Me.Label28.Text = "Sub Total Barang"
        '
        'LJual
        '
        Me.LJual.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader39, Me.ColumnHeader16, Me.ColumnHeader43, Me.ColumnHeader18, Me.ColumnHeader24, Me.ColumnHeader26})
        Me.LJual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJual.FullRowSelect = True
        Me.LJual.GridLines = True
        Me.LJual.Location = New System.Drawing.Point(6, 99)
        Me.LJual.Name = "LJual"
        Me.LJual.Size = New System.Drawing.Size(915, 148)
        Me.LJual.TabIndex = 1059
        Me.LJual.UseCompatibleStateImageBehavior = False
        Me.LJual.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Barang"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Kode Barang"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 157
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "H.Jual"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 111
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Jlh"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 47
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Diskon"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader39.Width = 76
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Total"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 116
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "Urut"
        Me.ColumnHeader43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader43.Width = 0
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Identitas Barang"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 120
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Garansi"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Tgl Garansi"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader26.Width = 80
        '
        'TxtScanBarang
        '
        Me.TxtScanBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtScanBarang.Location = New System.Drawing.Point(332, 49)
        Me.TxtScanBarang.MaxLength = 30
        Me.TxtScanBarang.Name = "TxtScanBarang"
        Me.TxtScanBarang.Size = New System.Drawing.Size(50, 23)
        Me.TxtScanBarang.TabIndex = 1058
        Me.TxtScanBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTotalBarang
        '
        Me.TxtTotalBarang.Enabled = False
        Me.TxtTotalBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalBarang.Location = New System.Drawing.Point(776, 49)
        Me.TxtTotalBarang.Name = "TxtTotalBarang"
        Me.TxtTotalBarang.ReadOnly = True
        Me.TxtTotalBarang.Size = New System.Drawing.Size(115, 23)
        Me.TxtTotalBarang.TabIndex = 1057
        Me.TxtTotalBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(776, 30)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(115, 18)
        Me.Label23.TabIndex = 1056
        Me.Label23.Text = "Total"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJlhBarang
        '
        Me.TxtJlhBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlhBarang.Location = New System.Drawing.Point(652, 49)
        Me.TxtJlhBarang.MaxLength = 6
        Me.TxtJlhBarang.Name = "TxtJlhBarang"
        Me.TxtJlhBarang.Size = New System.Drawing.Size(46, 23)
        Me.TxtJlhBarang.TabIndex = 1050
        Me.TxtJlhBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(652, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 18)
        Me.Label24.TabIndex = 1055
        Me.Label24.Text = "Jlh"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHJualBarang
        '
        Me.TxtHJualBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHJualBarang.Location = New System.Drawing.Point(541, 49)
        Me.TxtHJualBarang.MaxLength = 10
        Me.TxtHJualBarang.Name = "TxtHJualBarang"
        Me.TxtHJualBarang.ReadOnly = True
        Me.TxtHJualBarang.Size = New System.Drawing.Size(110, 23)
        Me.TxtHJualBarang.TabIndex = 1049
        Me.TxtHJualBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(541, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(110, 18)
        Me.Label25.TabIndex = WM_CAP_EDIT_COPY
        Me.Label25.Text = "H.Jual"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtStockBarang
        '
        Me.TxtStockBarang.Enabled = False
        Me.TxtStockBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStockBarang.Location = New System.Drawing.Point(494, 49)
        Me.TxtStockBarang.Name = "TxtStockBarang"
        Me.TxtStockBarang.ReadOnly = True
        Me.TxtStockBarang.Size = New System.Drawing.Size(46, 23)
        Me.TxtStockBarang.TabIndex = 1053
        Me.TxtStockBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(494, 30)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 18)
        Me.Label26.TabIndex = 1052
        Me.Label26.Text = "Stock"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNamaBarang
        '
        Me.TxtNamaBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaBarang.Location = New System.Drawing.Point(6, 49)
        Me.TxtNamaBarang.MaxLength = 60
        Me.TxtNamaBarang.Name = "TxtNamaBarang"
        Me.TxtNamaBarang.ReadOnly = True
        Me.TxtNamaBarang.Size = New System.Drawing.Size(325, 23)
        Me.TxtNamaBarang.TabIndex = 1048
        Me.TxtNamaBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(487, 18)
        Me.Label27.TabIndex = 1051
        Me.Label27.Text = "Barang"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKodeBarang
        '
        Me.TxtKodeBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKodeBarang.Location = New System.Drawing.Point(383, 49)
        Me.TxtKodeBarang.MaxLength = 30
        Me.TxtKodeBarang.Name = "TxtKodeBarang"
        Me.TxtKodeBarang.Size = New System.Drawing.Size(111, 23)
        Me.TxtKodeBarang.TabIndex = 1047
        Me.TxtKodeBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstDevices)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.Preview)
        Me.TabPage3.Controls.Add(Me.BtnStart)
        Me.TabPage3.Controls.Add(Me.picCapture)
        Me.TabPage3.Controls.Add(Me.BtnAdd)
        Me.TabPage3.Controls.Add(Me.LvFoto)
        Me.TabPage3.Controls.Add(Me.BtnStop)
        Me.TabPage3.Controls.Add(Me.BtnCapture)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(926, 298)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Foto"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstDevices
        '
        Me.lstDevices.ItemHeight = 16
        Me.lstDevices.Location = New System.Drawing.Point(566, 147)
        Me.lstDevices.Name = "lstDevices"
        Me.lstDevices.Size = New System.Drawing.Size(184, 36)
        Me.lstDevices.TabIndex = 1042
        Me.lstDevices.Visible = False
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(566, 267)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(136, 27)
        Me.Label41.TabIndex = 1041
        Me.Label41.Text = "Klik 1x untuk display foto, klik 2x untuk hapus foto."
        '
        'Preview
        '
        Me.Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Preview.Location = New System.Drawing.Point(566, 3)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(186, 138)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Preview.TabIndex = 1040
        Me.Preview.TabStop = False
        '
        'BtnStart
        '
        Me.BtnStart.Location = New System.Drawing.Point(413, 2)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(152, 27)
        Me.BtnStart.TabIndex = 1039
        Me.BtnStart.Text = "Start Camera"
        '
        'picCapture
        '
        Me.picCapture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCapture.Location = New System.Drawing.Point(3, 3)
        Me.picCapture.Name = "picCapture"
        Me.picCapture.Size = New System.Drawing.Size(409, 292)
        Me.picCapture.TabIndex = WM_CAP_DRIVER_CONNECT
        Me.picCapture.TabStop = False
        '
        'BtnAdd
        '
        Me.BtnAdd.BackColor = System.Drawing.Color.Transparent
        Me.BtnAdd.ForeColor = System.Drawing.Color.Black
        Me.BtnAdd.Location = New System.Drawing.Point(413, 80)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(152, 27)
        Me.BtnAdd.TabIndex = 1038
        Me.BtnAdd.Text = "Add"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'LvFoto
        '
        Me.LvFoto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12})
        Me.LvFoto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvFoto.FullRowSelect = True
        Me.LvFoto.GridLines = True
        Me.LvFoto.Location = New System.Drawing.Point(414, 108)
        Me.LvFoto.Name = "LvFoto"
        Me.LvFoto.Size = New System.Drawing.Size(150, 187)
        Me.LvFoto.TabIndex = 1037
        Me.LvFoto.UseCompatibleStateImageBehavior = False
        Me.LvFoto.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Nomor Foto"
        Me.ColumnHeader12.Width = 120
        '
        'BtnStop
        '
        Me.BtnStop.Location = New System.Drawing.Point(413, 28)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(152, 27)
        Me.BtnStop.TabIndex = WM_CAP_DRIVER_DISCONNECT
        Me.BtnStop.Text = "Stop Camera"
        '
        'BtnCapture
        '
        Me.BtnCapture.Location = New System.Drawing.Point(413, 54)
        Me.BtnCapture.Name = "BtnCapture"
        Me.BtnCapture.Size = New System.Drawing.Size(152, 27)
        Me.BtnCapture.TabIndex = 1036
        Me.BtnCapture.Text = "Capture"
        '
        'RBNew
        '
        Me.RBNew.AutoSize = True
        Me.RBNew.Checked = True
        Me.RBNew.Location = New System.Drawing.Point(115, 35)
        Me.RBNew.Name = "RBNew"
        Me.RBNew.Size = New System.Drawing.Size(52, 20)
        Me.RBNew.TabIndex = 2
        Me.RBNew.TabStop = True
        Me.RBNew.Text = "Baru"
        Me.RBNew.UseVisualStyleBackColor = True
        '
        'RBOld
        '
        Me.RBOld.AutoSize = True
        Me.RBOld.Location = New System.Drawing.Point(178, 35)
        Me.RBOld.Name = "RBOld"
        Me.RBOld.Size = New System.Drawing.Size(57, 20)
        Me.RBOld.TabIndex = 3
        Me.RBOld.Text = "Lama"
        Me.RBOld.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 438)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(411, 54)
        Me.GroupBox3.TabIndex = 2072
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(303, 15)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(100, 30)
        Me.BtnExit.TabIndex = 35
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(204, 15)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(100, 30)
        Me.BtnRefresh.TabIndex = 34
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(105, 15)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(100, 30)
        Me.BtnHapus.TabIndex = 31
        Me.BtnHapus.Text = "&Batal"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(6, 15)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(100, 30)
        Me.BtnSimpan.TabIndex = 30
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(321, 84)
        Me.TxtKet.MaxLength = 80
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(404, 23)
        Me.TxtKet.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(241, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 16)
        Me.Label11.TabIndex = 2074
        Me.Label11.Text = "Keterangan"
        '
        'LvKet
        '
        Me.LvKet.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader19, Me.ColumnHeader21})
        Me.LvKet.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKet.FullRowSelect = True
        Me.LvKet.GridLines = True
        Me.LvKet.Location = New System.Drawing.Point(978, 191)
        Me.LvKet.Name = "LvKet"
        Me.LvKet.Size = New System.Drawing.Size(545, 130)
        Me.LvKet.TabIndex = 2077
        Me.LvKet.UseCompatibleStateImageBehavior = False
        Me.LvKet.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Keterangan Service"
        Me.ColumnHeader19.Width = 401
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Harga"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 110
        '
        'BtnTampil
        '
        Me.BtnTampil.Location = New System.Drawing.Point(476, 6)
        Me.BtnTampil.Name = "BtnTampil"
        Me.BtnTampil.Size = New System.Drawing.Size(85, 24)
        Me.BtnTampil.TabIndex = 2081
        Me.BtnTampil.Text = "&Tampil"
        Me.BtnTampil.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Pic1)
        Me.GroupBox2.Controls.Add(Me.BtnRef)
        Me.GroupBox2.Controls.Add(Me.LvDetail)
        Me.GroupBox2.Controls.Add(Me.LvHeader)
        Me.GroupBox2.Location = New System.Drawing.Point(993, 58)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(932, 398)
        Me.GroupBox2.TabIndex = 2082
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Service BT/TJ"
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(796, 228)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(130, 136)
        Me.Pic1.TabIndex = 2083
        Me.Pic1.TabStop = False
        '
        'BtnRef
        '
        Me.BtnRef.Location = New System.Drawing.Point(4, 369)
        Me.BtnRef.Name = "BtnRef"
        Me.BtnRef.Size = New System.Drawing.Size(85, 24)
        Me.BtnRef.TabIndex = 2081
        Me.BtnRef.Text = "Re&fresh"
        Me.BtnRef.UseVisualStyleBackColor = True
        '
        'LvDetail
        '
        Me.LvDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader47, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader50, Me.ColumnHeader51, Me.ColumnHeader52, Me.ColumnHeader53, Me.ColumnHeader54})
        Me.LvDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetail.FullRowSelect = True
        Me.LvDetail.GridLines = True
        Me.LvDetail.Location = New System.Drawing.Point(6, 228)
        Me.LvDetail.Name = "LvDetail"
        Me.LvDetail.Size = New System.Drawing.Size(788, 138)
        Me.LvDetail.TabIndex = 1
        Me.LvDetail.UseCompatibleStateImageBehavior = False
        Me.LvDetail.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "SO"
        Me.ColumnHeader27.Width = 80
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Jenis"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 80
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "Merk"
        Me.ColumnHeader47.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader47.Width = 120
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "Kode Barang"
        Me.ColumnHeader48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader48.Width = 120
        '
        'ColumnHeader49
        '
        Me.ColumnHeader49.Text = "Warna Dial"
        Me.ColumnHeader49.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader49.Width = 90
        '
        'ColumnHeader50
        '
        Me.ColumnHeader50.Text = "Jenis Tali"
        Me.ColumnHeader50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader50.Width = 90
        '
        'ColumnHeader51
        '
        Me.ColumnHeader51.Text = "Warna Tali"
        Me.ColumnHeader51.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader51.Width = 90
        '
        'ColumnHeader52
        '
        Me.ColumnHeader52.Text = "Kondisi"
        Me.ColumnHeader52.Width = 180
        '
        'ColumnHeader53
        '
        Me.ColumnHeader53.Text = "Permintaan"
        Me.ColumnHeader53.Width = 180
        '
        'ColumnHeader54
        '
        Me.ColumnHeader54.Text = "Biaya"
        Me.ColumnHeader54.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader54.Width = 80
        '
        'LvHeader
        '
        Me.LvHeader.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader29, Me.ColumnHeader56, Me.ColumnHeader30, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader40, Me.ColumnHeader42, Me.ColumnHeader45, Me.ColumnHeader46, Me.ColumnHeader55})
        Me.LvHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvHeader.FullRowSelect = True
        Me.LvHeader.GridLines = True
        Me.LvHeader.Location = New System.Drawing.Point(6, 17)
        Me.LvHeader.Name = "LvHeader"
        Me.LvHeader.Size = New System.Drawing.Size(920, 210)
        Me.LvHeader.TabIndex = 0
        Me.LvHeader.UseCompatibleStateImageBehavior = False
        Me.LvHeader.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "ID"
        Me.ColumnHeader29.Width = 30
        '
        'ColumnHeader56
        '
        Me.ColumnHeader56.Text = "No.Faktur"
        Me.ColumnHeader56.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader56.Width = 130
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Tanggal"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 130
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Jenis"
        Me.ColumnHeader35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader35.Width = 50
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Nama"
        Me.ColumnHeader38.Width = 190
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "HP"
        Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader40.Width = 90
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Teknisi"
        Me.ColumnHeader42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader42.Width = 80
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "Keterangan"
        Me.ColumnHeader45.Width = 250
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "Biaya"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader46.Width = 70
        '
        'ColumnHeader55
        '
        Me.ColumnHeader55.Text = "Kode Customer"
        Me.ColumnHeader55.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader55.Width = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HapusToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.HapusToolStripMenuItem.Text = "&Batal"
        '
        'LblID
        '
        Me.LblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblID.Location = New System.Drawing.Point(567, 6)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(70, 24)
        Me.LblID.TabIndex = 2087
        Me.LblID.Text = "LblID"
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblNoFak
        '
        Me.LblNoFak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNoFak.Location = New System.Drawing.Point(643, 6)
        Me.LblNoFak.Name = "LblNoFak"
        Me.LblNoFak.Size = New System.Drawing.Size(178, 24)
        Me.LblNoFak.TabIndex = 2088
        Me.LblNoFak.Text = "LblNoFak"
        Me.LblNoFak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Service_Jam_BT_TJ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 505)
        Me.Controls.Add(Me.LblNoFak)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LblID)
        Me.Controls.Add(Me.BtnTampil)
        Me.Controls.Add(Me.LvKet)
        Me.Controls.Add(Me.LCustomer)
        Me.Controls.Add(Me.TxtKet)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.RBOld)
        Me.Controls.Add(Me.RBNew)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CmbTeknisi)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtKdCust)
        Me.Controls.Add(Me.TxtNamaCust)
        Me.Controls.Add(Me.TxtHP)
        Me.Controls.Add(Me.CmbKCust)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglFaktur)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_BT_TJ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Service Ganti Baterai atau Tali Jam **"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnTampil As System.Windows.Forms.Button
    Friend WithEvents BtnRef As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader53 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader54 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader55 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
