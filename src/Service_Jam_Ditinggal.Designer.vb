Partial Class Service_Jam_Ditinggal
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
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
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
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LvKet = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label11 = New System.Windows.Forms.Label
        Me.LKetBesar = New System.Windows.Forms.ListView
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TxtHarga = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtSisa = New System.Windows.Forms.TextBox
        Me.TxtNilai = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtDP = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lstDevices = New System.Windows.Forms.ListBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Preview = New System.Windows.Forms.PictureBox
        Me.BtnStart = New System.Windows.Forms.Button
        Me.picCapture = New System.Windows.Forms.PictureBox
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.LvFoto = New System.Windows.Forms.ListView
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnStop = New System.Windows.Forms.Button
        Me.BtnCapture = New System.Windows.Forms.Button
        Me.RBNew = New System.Windows.Forms.RadioButton
        Me.RBOld = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.TxtAcc = New System.Windows.Forms.TextBox
        Me.TglEstimasi = New System.Windows.Forms.DateTimePicker
        Me.Label18 = New System.Windows.Forms.Label
        Me.BtnTampil = New System.Windows.Forms.Button
        Me.LblID = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Pic1 = New System.Windows.Forms.PictureBox
        Me.BtnRef = New System.Windows.Forms.Button
        Me.LvDetail = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LvHeader = New System.Windows.Forms.ListView
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LblNoFak = New System.Windows.Forms.Label
        Me.ChkPO = New System.Windows.Forms.CheckBox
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
        Me.LCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCustomer.FullRowSelect = True
        Me.LCustomer.GridLines = True
        Me.LCustomer.Location = New System.Drawing.Point(881, 2)
        Me.LCustomer.Name = "LCustomer"
        Me.LCustomer.Size = New System.Drawing.Size(410, 130)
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
        Me.TxtPermintaan.Location = New System.Drawing.Point(527, 53)
        Me.TxtPermintaan.MaxLength = 80
        Me.TxtPermintaan.Name = "TxtPermintaan"
        Me.TxtPermintaan.Size = New System.Drawing.Size(368, 23)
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
        Me.Label15.Location = New System.Drawing.Point(446, 56)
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
        Me.TxtKondisi.Size = New System.Drawing.Size(358, 23)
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
        Me.LvJam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(15, 114)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(934, 327)
        Me.TabControl1.TabIndex = 2071
        '
        'TabPage1
        '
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
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LvKet)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.LKetBesar)
        Me.TabPage2.Controls.Add(Me.TxtHarga)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.TxtKet)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.TxtSisa)
        Me.TabPage2.Controls.Add(Me.TxtNilai)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.TxtDP)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(926, 298)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Keterangan Service"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LvKet
        '
        Me.LvKet.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14})
        Me.LvKet.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKet.FullRowSelect = True
        Me.LvKet.GridLines = True
        Me.LvKet.Location = New System.Drawing.Point(537, 70)
        Me.LvKet.Name = "LvKet"
        Me.LvKet.Size = New System.Drawing.Size(511, 188)
        Me.LvKet.TabIndex = 2087
        Me.LvKet.UseCompatibleStateImageBehavior = False
        Me.LvKet.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Keterangan Service"
        Me.ColumnHeader13.Width = 376
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Harga"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 107
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(19, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(378, 21)
        Me.Label11.TabIndex = 2086
        Me.Label11.Text = "Keterangan Service"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LKetBesar
        '
        Me.LKetBesar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader28})
        Me.LKetBesar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LKetBesar.FullRowSelect = True
        Me.LKetBesar.GridLines = True
        Me.LKetBesar.Location = New System.Drawing.Point(20, 70)
        Me.LKetBesar.Name = "LKetBesar"
        Me.LKetBesar.Size = New System.Drawing.Size(511, 128)
        Me.LKetBesar.TabIndex = 2085
        Me.LKetBesar.UseCompatibleStateImageBehavior = False
        Me.LKetBesar.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Keterangan Service"
        Me.ColumnHeader26.Width = 377
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Harga"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 106
        '
        'TxtHarga
        '
        Me.TxtHarga.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHarga.Location = New System.Drawing.Point(399, 46)
        Me.TxtHarga.MaxLength = 30
        Me.TxtHarga.Name = "TxtHarga"
        Me.TxtHarga.Size = New System.Drawing.Size(107, 23)
        Me.TxtHarga.TabIndex = 2083
        Me.TxtHarga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(399, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 21)
        Me.Label19.TabIndex = 2084
        Me.Label19.Text = "Harga"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(19, 45)
        Me.TxtKet.MaxLength = 50
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(378, 23)
        Me.TxtKet.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(298, 254)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 16)
        Me.Label16.TabIndex = 2081
        Me.Label16.Text = "Sisa"
        '
        'TxtSisa
        '
        Me.TxtSisa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSisa.Location = New System.Drawing.Point(399, 251)
        Me.TxtSisa.MaxLength = 70
        Me.TxtSisa.Name = "TxtSisa"
        Me.TxtSisa.ReadOnly = True
        Me.TxtSisa.Size = New System.Drawing.Size(107, 23)
        Me.TxtSisa.TabIndex = 12
        Me.TxtSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNilai
        '
        Me.TxtNilai.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNilai.Location = New System.Drawing.Point(399, 201)
        Me.TxtNilai.MaxLength = 70
        Me.TxtNilai.Name = "TxtNilai"
        Me.TxtNilai.ReadOnly = True
        Me.TxtNilai.Size = New System.Drawing.Size(107, 23)
        Me.TxtNilai.TabIndex = 10
        Me.TxtNilai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(298, 229)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 16)
        Me.Label12.TabIndex = 2079
        Me.Label12.Text = "DP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(298, 204)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 2077
        Me.Label3.Text = "Nilai Service"
        '
        'TxtDP
        '
        Me.TxtDP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDP.Location = New System.Drawing.Point(399, 226)
        Me.TxtDP.MaxLength = 70
        Me.TxtDP.Name = "TxtDP"
        Me.TxtDP.Size = New System.Drawing.Size(107, 23)
        Me.TxtDP.TabIndex = 11
        Me.TxtDP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.GroupBox3.Location = New System.Drawing.Point(15, 440)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(410, 54)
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
        'TxtAcc
        '
        Me.TxtAcc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAcc.Location = New System.Drawing.Point(725, 34)
        Me.TxtAcc.MaxLength = 30
        Me.TxtAcc.Name = "TxtAcc"
        Me.TxtAcc.ReadOnly = True
        Me.TxtAcc.Size = New System.Drawing.Size(111, 23)
        Me.TxtAcc.TabIndex = 2075
        Me.TxtAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtAcc.Visible = False
        '
        'TglEstimasi
        '
        Me.TglEstimasi.Location = New System.Drawing.Point(400, 84)
        Me.TglEstimasi.Name = "TglEstimasi"
        Me.TglEstimasi.Size = New System.Drawing.Size(200, 23)
        Me.TglEstimasi.TabIndex = 2077
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(244, 87)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(150, 16)
        Me.Label18.TabIndex = 2076
        Me.Label18.Text = "Estimasi Tanggal Selesai"
        '
        'BtnTampil
        '
        Me.BtnTampil.Location = New System.Drawing.Point(476, 5)
        Me.BtnTampil.Name = "BtnTampil"
        Me.BtnTampil.Size = New System.Drawing.Size(85, 24)
        Me.BtnTampil.TabIndex = 2087
        Me.BtnTampil.Text = "&Tampil"
        Me.BtnTampil.UseVisualStyleBackColor = True
        '
        'LblID
        '
        Me.LblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblID.Location = New System.Drawing.Point(567, 6)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(70, 23)
        Me.LblID.TabIndex = 2089
        Me.LblID.Text = "LblID"
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Pic1)
        Me.GroupBox2.Controls.Add(Me.BtnRef)
        Me.GroupBox2.Controls.Add(Me.LvDetail)
        Me.GroupBox2.Controls.Add(Me.LvHeader)
        Me.GroupBox2.Location = New System.Drawing.Point(1009, 58)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(932, 407)
        Me.GroupBox2.TabIndex = 2088
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Service Cepat"
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(382, 251)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(122, 124)
        Me.Pic1.TabIndex = 2084
        Me.Pic1.TabStop = False
        '
        'BtnRef
        '
        Me.BtnRef.Location = New System.Drawing.Point(5, 377)
        Me.BtnRef.Name = "BtnRef"
        Me.BtnRef.Size = New System.Drawing.Size(85, 24)
        Me.BtnRef.TabIndex = 2081
        Me.BtnRef.Text = "Re&fresh"
        Me.BtnRef.UseVisualStyleBackColor = True
        '
        'LvDetail
        '
        Me.LvDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader15})
        Me.LvDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetail.FullRowSelect = True
        Me.LvDetail.GridLines = True
        Me.LvDetail.Location = New System.Drawing.Point(6, 251)
        Me.LvDetail.Name = "LvDetail"
        Me.LvDetail.Size = New System.Drawing.Size(374, 124)
        Me.LvDetail.TabIndex = 1
        Me.LvDetail.UseCompatibleStateImageBehavior = False
        Me.LvDetail.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Keterangan Service"
        Me.ColumnHeader3.Width = 250
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Harga"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 100
        '
        'LvHeader
        '
        Me.LvHeader.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader34, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader27, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33})
        Me.LvHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvHeader.FullRowSelect = True
        Me.LvHeader.GridLines = True
        Me.LvHeader.Location = New System.Drawing.Point(6, 17)
        Me.LvHeader.Name = "LvHeader"
        Me.LvHeader.Size = New System.Drawing.Size(921, 232)
        Me.LvHeader.TabIndex = 0
        Me.LvHeader.UseCompatibleStateImageBehavior = False
        Me.LvHeader.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "ID"
        Me.ColumnHeader16.Width = 30
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "No.Faktur"
        Me.ColumnHeader34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader34.Width = 130
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Tanggal"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 130
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Jenis"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 50
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Nama"
        Me.ColumnHeader19.Width = 150
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "HP"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 90
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Teknisi"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader22.Width = 80
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Jenis"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 70
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Merk"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 100
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Kode Barang"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader25.Width = 100
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Warna Dial"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 80
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Jenis Tali"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader29.Width = 80
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Warna Tali"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 80
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Kondisi"
        Me.ColumnHeader31.Width = 200
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Permintaan"
        Me.ColumnHeader32.Width = 200
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Kode Customer"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader33.Width = 0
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
        'LblNoFak
        '
        Me.LblNoFak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNoFak.Location = New System.Drawing.Point(643, 6)
        Me.LblNoFak.Name = "LblNoFak"
        Me.LblNoFak.Size = New System.Drawing.Size(178, 23)
        Me.LblNoFak.TabIndex = 2090
        Me.LblNoFak.Text = "LblNoFak"
        Me.LblNoFak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkPO
        '
        Me.ChkPO.AutoSize = True
        Me.ChkPO.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPO.Location = New System.Drawing.Point(704, 453)
        Me.ChkPO.Name = "ChkPO"
        Me.ChkPO.Size = New System.Drawing.Size(241, 29)
        Me.ChkPO.TabIndex = 2091
        Me.ChkPO.Text = "Pre Order Sparepart"
        Me.ChkPO.UseVisualStyleBackColor = True
        '
        'Service_Jam_Ditinggal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 507)
        Me.Controls.Add(Me.LblNoFak)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ChkPO)
        Me.Controls.Add(Me.BtnTampil)
        Me.Controls.Add(Me.LblID)
        Me.Controls.Add(Me.LCustomer)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TxtAcc)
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
        Me.Controls.Add(Me.TglEstimasi)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_Ditinggal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Service Umum **"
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
End Class
