<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabPage4 = New System.Windows.Forms.TabPage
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
        Me.TxtSTJasa = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TglGaransi = New System.Windows.Forms.DateTimePicker
        Me.TxtTotalBJ = New System.Windows.Forms.TextBox
        Me.CmbGaransi = New System.Windows.Forms.ComboBox
        Me.TxtDiskonBarang = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.TxtUrut = New System.Windows.Forms.TextBox
        Me.TxtSTBarang = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.LJual = New System.Windows.Forms.ListView
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader43 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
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
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.LvJam = New System.Windows.Forms.ListView
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.LvKet = New System.Windows.Forms.ListView
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.TxtKategori = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtTeknisi = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.TxtHP = New System.Windows.Forms.TextBox
        Me.TxtNilai = New System.Windows.Forms.TextBox
        Me.TxtNamaCust = New System.Windows.Forms.TextBox
        Me.TxtKdCust = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtNoTrace = New System.Windows.Forms.TextBox
        Me.TxtDP = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.CmbGCB = New System.Windows.Forms.ComboBox
        Me.TxtTSisa = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.TxtBayar = New System.Windows.Forms.TextBox
        Me.TxtCharge = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.LCB = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader50 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader51 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader47 = New System.Windows.Forms.ColumnHeader
        Me.TxtTBJ = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.CmbCB = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.TxtCBJlh = New System.Windows.Forms.TextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.lstDevices = New System.Windows.Forms.ListBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Preview = New System.Windows.Forms.PictureBox
        Me.BtnStart = New System.Windows.Forms.Button
        Me.picCapture = New System.Windows.Forms.PictureBox
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.LvFoto = New System.Windows.Forms.ListView
        Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
        Me.BtnStop = New System.Windows.Forms.Button
        Me.BtnCapture = New System.Windows.Forms.Button
        Me.TglAmbil = New System.Windows.Forms.DateTimePicker
        Me.TglSelesai = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ChkAmbil = New System.Windows.Forms.CheckBox
        Me.LvService = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.CmbHilang = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ChkSelesai = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtPenerima = New System.Windows.Forms.TextBox
        Me.LvFinal = New System.Windows.Forms.ListView
        Me.ColumnHeader45 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader46 = New System.Windows.Forms.ColumnHeader
        Me.BtnFinal = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtCariNama = New System.Windows.Forms.TextBox
        Me.BtnTampil = New System.Windows.Forms.Button
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.LBarang)
        Me.TabPage4.Controls.Add(Me.TxtSTJasa)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.TglGaransi)
        Me.TabPage4.Controls.Add(Me.TxtTotalBJ)
        Me.TabPage4.Controls.Add(Me.CmbGaransi)
        Me.TabPage4.Controls.Add(Me.TxtDiskonBarang)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.Label43)
        Me.TabPage4.Controls.Add(Me.TxtUrut)
        Me.TabPage4.Controls.Add(Me.TxtSTBarang)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.LJual)
        Me.TabPage4.Controls.Add(Me.TxtScanBarang)
        Me.TabPage4.Controls.Add(Me.TxtTotalBarang)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.TxtJlhBarang)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.TxtHJualBarang)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.TxtStockBarang)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.TxtNamaBarang)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.TxtKodeBarang)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(903, 254)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Barang & Jasa"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader25, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader41, Me.ColumnHeader44})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(-200, 208)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(773, 146)
        Me.LBarang.TabIndex = 2099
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
        'TxtSTJasa
        '
        Me.TxtSTJasa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTJasa.Location = New System.Drawing.Point(717, 227)
        Me.TxtSTJasa.MaxLength = 15
        Me.TxtSTJasa.Name = "TxtSTJasa"
        Me.TxtSTJasa.ReadOnly = True
        Me.TxtSTJasa.Size = New System.Drawing.Size(161, 23)
        Me.TxtSTJasa.TabIndex = 2098
        Me.TxtSTJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(608, 231)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 16)
        Me.Label12.TabIndex = 2097
        Me.Label12.Text = "Sub Total Jasa"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(130, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 16)
        Me.Label10.TabIndex = 2114
        Me.Label10.Text = "Tanggal Garansi"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 16)
        Me.Label6.TabIndex = 2096
        Me.Label6.Text = "Total Service"
        '
        'TglGaransi
        '
        Me.TglGaransi.Enabled = False
        Me.TglGaransi.Location = New System.Drawing.Point(239, 72)
        Me.TglGaransi.Name = "TglGaransi"
        Me.TglGaransi.Size = New System.Drawing.Size(200, 23)
        Me.TglGaransi.TabIndex = 2113
        '
        'TxtTotalBJ
        '
        Me.TxtTotalBJ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalBJ.Location = New System.Drawing.Point(95, 3)
        Me.TxtTotalBJ.MaxLength = 15
        Me.TxtTotalBJ.Name = "TxtTotalBJ"
        Me.TxtTotalBJ.ReadOnly = True
        Me.TxtTotalBJ.Size = New System.Drawing.Size(111, 23)
        Me.TxtTotalBJ.TabIndex = 2095
        Me.TxtTotalBJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbGaransi
        '
        Me.CmbGaransi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGaransi.FormattingEnabled = True
        Me.CmbGaransi.Location = New System.Drawing.Point(62, 71)
        Me.CmbGaransi.Name = "CmbGaransi"
        Me.CmbGaransi.Size = New System.Drawing.Size(60, 24)
        Me.CmbGaransi.TabIndex = 2112
        '
        'TxtDiskonBarang
        '
        Me.TxtDiskonBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiskonBarang.Location = New System.Drawing.Point(640, 47)
        Me.TxtDiskonBarang.MaxLength = 6
        Me.TxtDiskonBarang.Name = "TxtDiskonBarang"
        Me.TxtDiskonBarang.Size = New System.Drawing.Size(76, 23)
        Me.TxtDiskonBarang.TabIndex = 2093
        Me.TxtDiskonBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 16)
        Me.Label9.TabIndex = 2111
        Me.Label9.Text = "Garansi"
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(640, 28)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 18)
        Me.Label43.TabIndex = 2094
        Me.Label43.Text = "Diskon"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtUrut
        '
        Me.TxtUrut.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrut.Location = New System.Drawing.Point(789, 4)
        Me.TxtUrut.MaxLength = 4
        Me.TxtUrut.Name = "TxtUrut"
        Me.TxtUrut.ReadOnly = True
        Me.TxtUrut.Size = New System.Drawing.Size(41, 23)
        Me.TxtUrut.TabIndex = 2092
        Me.TxtUrut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtUrut.Visible = False
        '
        'TxtSTBarang
        '
        Me.TxtSTBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTBarang.Location = New System.Drawing.Point(717, 203)
        Me.TxtSTBarang.MaxLength = 15
        Me.TxtSTBarang.Name = "TxtSTBarang"
        Me.TxtSTBarang.ReadOnly = True
        Me.TxtSTBarang.Size = New System.Drawing.Size(161, 23)
        Me.TxtSTBarang.TabIndex = 2091
        Me.TxtSTBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(608, 207)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(107, 16)
        Me.Label28.TabIndex = 2090
        Me.Label28.Text = "Sub Total Barang"
        '
        'LJual
        '
        Me.LJual.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader39, Me.ColumnHeader20, Me.ColumnHeader43, Me.ColumnHeader42, Me.ColumnHeader24, Me.ColumnHeader27})
        Me.LJual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJual.FullRowSelect = True
        Me.LJual.GridLines = True
        Me.LJual.Location = New System.Drawing.Point(3, 97)
        Me.LJual.Name = "LJual"
        Me.LJual.Size = New System.Drawing.Size(896, 104)
        Me.LJual.TabIndex = 2089
        Me.LJual.UseCompatibleStateImageBehavior = False
        Me.LJual.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Barang"
        Me.ColumnHeader16.Width = 376
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Kode Barang"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 157
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "H.Jual"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 111
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Jlh"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader19.Width = 47
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Diskon"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader39.Width = 76
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Total"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 116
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
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Garansi"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Tgl Garansi"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 80
        '
        'TxtScanBarang
        '
        Me.TxtScanBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtScanBarang.Location = New System.Drawing.Point(304, 47)
        Me.TxtScanBarang.MaxLength = 30
        Me.TxtScanBarang.Name = "TxtScanBarang"
        Me.TxtScanBarang.Size = New System.Drawing.Size(50, 23)
        Me.TxtScanBarang.TabIndex = 2088
        Me.TxtScanBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTotalBarang
        '
        Me.TxtTotalBarang.Enabled = False
        Me.TxtTotalBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalBarang.Location = New System.Drawing.Point(717, 47)
        Me.TxtTotalBarang.Name = "TxtTotalBarang"
        Me.TxtTotalBarang.ReadOnly = True
        Me.TxtTotalBarang.Size = New System.Drawing.Size(161, 23)
        Me.TxtTotalBarang.TabIndex = 2087
        Me.TxtTotalBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(717, 28)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(161, 18)
        Me.Label23.TabIndex = 2086
        Me.Label23.Text = "Total"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJlhBarang
        '
        Me.TxtJlhBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlhBarang.Location = New System.Drawing.Point(599, 47)
        Me.TxtJlhBarang.MaxLength = 6
        Me.TxtJlhBarang.Name = "TxtJlhBarang"
        Me.TxtJlhBarang.Size = New System.Drawing.Size(40, 23)
        Me.TxtJlhBarang.TabIndex = 2080
        Me.TxtJlhBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(599, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 18)
        Me.Label24.TabIndex = 2085
        Me.Label24.Text = "Jlh"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHJualBarang
        '
        Me.TxtHJualBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHJualBarang.Location = New System.Drawing.Point(514, 47)
        Me.TxtHJualBarang.MaxLength = 10
        Me.TxtHJualBarang.Name = "TxtHJualBarang"
        Me.TxtHJualBarang.ReadOnly = True
        Me.TxtHJualBarang.Size = New System.Drawing.Size(84, 23)
        Me.TxtHJualBarang.TabIndex = 2079
        Me.TxtHJualBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(514, 28)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 18)
        Me.Label25.TabIndex = 2084
        Me.Label25.Text = "H.Jual"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtStockBarang
        '
        Me.TxtStockBarang.Enabled = False
        Me.TxtStockBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStockBarang.Location = New System.Drawing.Point(467, 47)
        Me.TxtStockBarang.Name = "TxtStockBarang"
        Me.TxtStockBarang.ReadOnly = True
        Me.TxtStockBarang.Size = New System.Drawing.Size(46, 23)
        Me.TxtStockBarang.TabIndex = 2083
        Me.TxtStockBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(467, 28)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 18)
        Me.Label26.TabIndex = 2082
        Me.Label26.Text = "Stock"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNamaBarang
        '
        Me.TxtNamaBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaBarang.Location = New System.Drawing.Point(3, 47)
        Me.TxtNamaBarang.MaxLength = 60
        Me.TxtNamaBarang.Name = "TxtNamaBarang"
        Me.TxtNamaBarang.ReadOnly = True
        Me.TxtNamaBarang.Size = New System.Drawing.Size(300, 23)
        Me.TxtNamaBarang.TabIndex = 2078
        Me.TxtNamaBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 28)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(463, 18)
        Me.Label27.TabIndex = 2081
        Me.Label27.Text = "Barang"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKodeBarang
        '
        Me.TxtKodeBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKodeBarang.Location = New System.Drawing.Point(355, 47)
        Me.TxtKodeBarang.MaxLength = 30
        Me.TxtKodeBarang.Name = "TxtKodeBarang"
        Me.TxtKodeBarang.Size = New System.Drawing.Size(111, 23)
        Me.TxtKodeBarang.TabIndex = 2077
        Me.TxtKodeBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Permintaan"
        Me.ColumnHeader15.Width = 300
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Kondisi"
        Me.ColumnHeader14.Width = 300
        '
        'LvJam
        '
        Me.LvJam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.LvJam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvJam.FullRowSelect = True
        Me.LvJam.GridLines = True
        Me.LvJam.Location = New System.Drawing.Point(4, 4)
        Me.LvJam.Name = "LvJam"
        Me.LvJam.Size = New System.Drawing.Size(896, 247)
        Me.LvJam.TabIndex = 19
        Me.LvJam.UseCompatibleStateImageBehavior = False
        Me.LvJam.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Kode Jenis"
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode Merk"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 120
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Kode Barang"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Warna Dial"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Jenis Tali"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Warna Tali"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 80
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LvJam)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(903, 254)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Identitas Jam"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 196)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(911, 283)
        Me.TabControl1.TabIndex = 2105
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.LvKet)
        Me.TabPage1.Controls.Add(Me.TxtKategori)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TxtTeknisi)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.TxtHP)
        Me.TabPage1.Controls.Add(Me.TxtNilai)
        Me.TabPage1.Controls.Add(Me.TxtNamaCust)
        Me.TabPage1.Controls.Add(Me.TxtKdCust)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(903, 254)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Customer"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 16)
        Me.Label8.TabIndex = 2088
        Me.Label8.Text = "Keterangan"
        '
        'LvKet
        '
        Me.LvKet.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader28})
        Me.LvKet.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKet.FullRowSelect = True
        Me.LvKet.GridLines = True
        Me.LvKet.Location = New System.Drawing.Point(118, 118)
        Me.LvKet.Name = "LvKet"
        Me.LvKet.Size = New System.Drawing.Size(511, 89)
        Me.LvKet.TabIndex = 2087
        Me.LvKet.UseCompatibleStateImageBehavior = False
        Me.LvKet.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Keterangan Service"
        Me.ColumnHeader26.Width = 370
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Harga"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 110
        '
        'TxtKategori
        '
        Me.TxtKategori.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKategori.Location = New System.Drawing.Point(118, 13)
        Me.TxtKategori.MaxLength = 15
        Me.TxtKategori.Name = "TxtKategori"
        Me.TxtKategori.ReadOnly = True
        Me.TxtKategori.Size = New System.Drawing.Size(111, 23)
        Me.TxtKategori.TabIndex = 2080
        Me.TxtKategori.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 2079
        Me.Label5.Text = "Nomor HP"
        '
        'TxtTeknisi
        '
        Me.TxtTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTeknisi.Location = New System.Drawing.Point(118, 91)
        Me.TxtTeknisi.MaxLength = 70
        Me.TxtTeknisi.Name = "TxtTeknisi"
        Me.TxtTeknisi.ReadOnly = True
        Me.TxtTeknisi.Size = New System.Drawing.Size(160, 23)
        Me.TxtTeknisi.TabIndex = 2078
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 2011
        Me.Label4.Text = "Kode Customer"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 2043
        Me.Label13.Text = "Teknisi"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 214)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 2077
        Me.Label3.Text = "Total Service"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(15, 42)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 16)
        Me.Label34.TabIndex = 2021
        Me.Label34.Text = "Nama"
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHP.Location = New System.Drawing.Point(118, 65)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.ReadOnly = True
        Me.TxtHP.Size = New System.Drawing.Size(111, 23)
        Me.TxtHP.TabIndex = 5
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNilai
        '
        Me.TxtNilai.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNilai.Location = New System.Drawing.Point(118, 211)
        Me.TxtNilai.MaxLength = 70
        Me.TxtNilai.Name = "TxtNilai"
        Me.TxtNilai.ReadOnly = True
        Me.TxtNilai.Size = New System.Drawing.Size(120, 23)
        Me.TxtNilai.TabIndex = 8
        Me.TxtNilai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(118, 39)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.ReadOnly = True
        Me.TxtNamaCust.Size = New System.Drawing.Size(275, 23)
        Me.TxtNamaCust.TabIndex = 4
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(233, 13)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.ReadOnly = True
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 5
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtKdCust.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.TxtNoTrace)
        Me.TabPage2.Controls.Add(Me.TxtDP)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.TxtTotal)
        Me.TabPage2.Controls.Add(Me.CmbGCB)
        Me.TabPage2.Controls.Add(Me.TxtTSisa)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.TxtBayar)
        Me.TabPage2.Controls.Add(Me.TxtCharge)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.LCB)
        Me.TabPage2.Controls.Add(Me.TxtTBJ)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.CmbCB)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.TxtCBJlh)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(903, 254)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Pembayaran"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(304, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 16)
        Me.Label11.TabIndex = 1063
        Me.Label11.Text = "No.Trace"
        '
        'TxtNoTrace
        '
        Me.TxtNoTrace.Location = New System.Drawing.Point(386, 61)
        Me.TxtNoTrace.MaxLength = 20
        Me.TxtNoTrace.Name = "TxtNoTrace"
        Me.TxtNoTrace.Size = New System.Drawing.Size(221, 23)
        Me.TxtNoTrace.TabIndex = 1062
        '
        'TxtDP
        '
        Me.TxtDP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDP.Location = New System.Drawing.Point(149, 33)
        Me.TxtDP.MaxLength = 15
        Me.TxtDP.Name = "TxtDP"
        Me.TxtDP.ReadOnly = True
        Me.TxtDP.Size = New System.Drawing.Size(114, 23)
        Me.TxtDP.TabIndex = 1057
        Me.TxtDP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 20)
        Me.Label7.TabIndex = 1056
        Me.Label7.Text = "DP"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(309, 228)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 16)
        Me.Label40.TabIndex = 1055
        Me.Label40.Text = "Total"
        '
        'TxtTotal
        '
        Me.TxtTotal.Location = New System.Drawing.Point(350, 224)
        Me.TxtTotal.MaxLength = 30
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(127, 23)
        Me.TxtTotal.TabIndex = 1054
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbGCB
        '
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = True
        Me.CmbGCB.Location = New System.Drawing.Point(386, 8)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(174, 24)
        Me.CmbGCB.TabIndex = 1046
        '
        'TxtTSisa
        '
        Me.TxtTSisa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTSisa.Location = New System.Drawing.Point(149, 85)
        Me.TxtTSisa.MaxLength = 15
        Me.TxtTSisa.Name = "TxtTSisa"
        Me.TxtTSisa.ReadOnly = True
        Me.TxtTSisa.Size = New System.Drawing.Size(114, 23)
        Me.TxtTSisa.TabIndex = 1053
        Me.TxtTSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(304, 11)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 16)
        Me.Label36.TabIndex = 1047
        Me.Label36.Text = "Group CB"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(20, 86)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(119, 20)
        Me.Label33.TabIndex = 1052
        Me.Label33.Text = "Sisa Pembayaran"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(514, 89)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 16)
        Me.Label37.TabIndex = 1045
        Me.Label37.Text = "Charge Rp."
        '
        'TxtBayar
        '
        Me.TxtBayar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBayar.Location = New System.Drawing.Point(149, 59)
        Me.TxtBayar.MaxLength = 15
        Me.TxtBayar.Name = "TxtBayar"
        Me.TxtBayar.ReadOnly = True
        Me.TxtBayar.Size = New System.Drawing.Size(114, 23)
        Me.TxtBayar.TabIndex = 1051
        Me.TxtBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCharge
        '
        Me.TxtCharge.Location = New System.Drawing.Point(588, 86)
        Me.TxtCharge.MaxLength = 30
        Me.TxtCharge.Name = "TxtCharge"
        Me.TxtCharge.ReadOnly = True
        Me.TxtCharge.Size = New System.Drawing.Size(125, 23)
        Me.TxtCharge.TabIndex = 1041
        Me.TxtCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(20, 60)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(119, 20)
        Me.Label31.TabIndex = 1050
        Me.Label31.Text = "Pembayaran"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LCB
        '
        Me.LCB.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader29, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader50, Me.ColumnHeader51, Me.ColumnHeader30, Me.ColumnHeader47})
        Me.LCB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCB.FullRowSelect = True
        Me.LCB.GridLines = True
        Me.LCB.Location = New System.Drawing.Point(23, 113)
        Me.LCB.Name = "LCB"
        Me.LCB.Size = New System.Drawing.Size(807, 109)
        Me.LCB.TabIndex = 1044
        Me.LCB.UseCompatibleStateImageBehavior = False
        Me.LCB.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Cara Bayar"
        Me.ColumnHeader7.Width = 334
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
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "No.Trace"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 100
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "L/B"
        Me.ColumnHeader47.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTBJ
        '
        Me.TxtTBJ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTBJ.Location = New System.Drawing.Point(149, 8)
        Me.TxtTBJ.MaxLength = 15
        Me.TxtTBJ.Name = "TxtTBJ"
        Me.TxtTBJ.ReadOnly = True
        Me.TxtTBJ.Size = New System.Drawing.Size(114, 23)
        Me.TxtTBJ.TabIndex = 1049
        Me.TxtTBJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(304, 89)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 16)
        Me.Label38.TabIndex = 1043
        Me.Label38.Text = "Jumlah"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(20, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(119, 20)
        Me.Label30.TabIndex = 1048
        Me.Label30.Text = "Total Nilai Service"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbCB
        '
        Me.CmbCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCB.FormattingEnabled = True
        Me.CmbCB.Location = New System.Drawing.Point(386, 35)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(221, 24)
        Me.CmbCB.TabIndex = 1039
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(304, 38)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 16)
        Me.Label39.TabIndex = 1042
        Me.Label39.Text = "Cara Bayar"
        '
        'TxtCBJlh
        '
        Me.TxtCBJlh.Location = New System.Drawing.Point(386, 86)
        Me.TxtCBJlh.MaxLength = 30
        Me.TxtCBJlh.Name = "TxtCBJlh"
        Me.TxtCBJlh.Size = New System.Drawing.Size(121, 23)
        Me.TxtCBJlh.TabIndex = 1040
        Me.TxtCBJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstDevices)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.Preview)
        Me.TabPage5.Controls.Add(Me.BtnStart)
        Me.TabPage5.Controls.Add(Me.picCapture)
        Me.TabPage5.Controls.Add(Me.BtnAdd)
        Me.TabPage5.Controls.Add(Me.LvFoto)
        Me.TabPage5.Controls.Add(Me.BtnStop)
        Me.TabPage5.Controls.Add(Me.BtnCapture)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(903, 254)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Foto"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstDevices
        '
        Me.lstDevices.ItemHeight = 16
        Me.lstDevices.Location = New System.Drawing.Point(522, 148)
        Me.lstDevices.Name = "lstDevices"
        Me.lstDevices.Size = New System.Drawing.Size(184, 36)
        Me.lstDevices.TabIndex = 1060
        Me.lstDevices.Visible = False
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(524, 224)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(136, 27)
        Me.Label41.TabIndex = 1059
        Me.Label41.Text = "Klik 1x untuk display foto, klik 2x untuk hapus foto."
        '
        'Preview
        '
        Me.Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Preview.Location = New System.Drawing.Point(522, 4)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(186, 138)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Preview.TabIndex = 1058
        Me.Preview.TabStop = False
        '
        'BtnStart
        '
        Me.BtnStart.Location = New System.Drawing.Point(369, 3)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(152, 27)
        Me.BtnStart.TabIndex = 1057
        Me.BtnStart.Text = "Start Camera"
        '
        'picCapture
        '
        Me.picCapture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCapture.Location = New System.Drawing.Point(4, 4)
        Me.picCapture.Name = "picCapture"
        Me.picCapture.Size = New System.Drawing.Size(364, 247)
        Me.picCapture.TabIndex = 1052
        Me.picCapture.TabStop = False
        '
        'BtnAdd
        '
        Me.BtnAdd.BackColor = System.Drawing.Color.Transparent
        Me.BtnAdd.ForeColor = System.Drawing.Color.Black
        Me.BtnAdd.Location = New System.Drawing.Point(369, 81)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(152, 27)
        Me.BtnAdd.TabIndex = 1056
        Me.BtnAdd.Text = "Add"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'LvFoto
        '
        Me.LvFoto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader40})
        Me.LvFoto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvFoto.FullRowSelect = True
        Me.LvFoto.GridLines = True
        Me.LvFoto.Location = New System.Drawing.Point(370, 109)
        Me.LvFoto.Name = "LvFoto"
        Me.LvFoto.Size = New System.Drawing.Size(150, 142)
        Me.LvFoto.TabIndex = 1055
        Me.LvFoto.UseCompatibleStateImageBehavior = False
        Me.LvFoto.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "Nomor Foto"
        Me.ColumnHeader40.Width = 120
        '
        'BtnStop
        '
        Me.BtnStop.Location = New System.Drawing.Point(369, 29)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(152, 27)
        Me.BtnStop.TabIndex = 1053
        Me.BtnStop.Text = "Stop Camera"
        '
        'BtnCapture
        '
        Me.BtnCapture.Location = New System.Drawing.Point(369, 55)
        Me.BtnCapture.Name = "BtnCapture"
        Me.BtnCapture.Size = New System.Drawing.Size(152, 27)
        Me.BtnCapture.TabIndex = 1054
        Me.BtnCapture.Text = "Capture"
        '
        'TglAmbil
        '
        Me.TglAmbil.Location = New System.Drawing.Point(586, 480)
        Me.TglAmbil.Name = "TglAmbil"
        Me.TglAmbil.Size = New System.Drawing.Size(200, 23)
        Me.TglAmbil.TabIndex = 2107
        '
        'TglSelesai
        '
        Me.TglSelesai.Location = New System.Drawing.Point(238, 480)
        Me.TglSelesai.Name = "TglSelesai"
        Me.TglSelesai.Size = New System.Drawing.Size(200, 23)
        Me.TglSelesai.TabIndex = 2106
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(275, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2102
        Me.Label2.Text = "No Faktur"
        '
        'TglFaktur
        '
        Me.TglFaktur.Enabled = False
        Me.TglFaktur.Location = New System.Drawing.Point(66, 167)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 23)
        Me.TglFaktur.TabIndex = 2101
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(7, 82)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(143, 35)
        Me.BtnRefresh.TabIndex = 12
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(343, 167)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.ReadOnly = True
        Me.TxtNoFaktur.Size = New System.Drawing.Size(121, 23)
        Me.TxtNoFaktur.TabIndex = 2103
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 170)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 2100
        Me.Label1.Text = "Tanggal"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(763, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(157, 158)
        Me.GroupBox3.TabIndex = 2104
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(7, 116)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(143, 35)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(7, 48)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(143, 35)
        Me.BtnHapus.TabIndex = 10
        Me.BtnHapus.Text = "&Batal"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(7, 14)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(143, 35)
        Me.BtnSimpan.TabIndex = 9
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Keterangan"
        Me.ColumnHeader5.Width = 320
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Teknisi"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 90
        '
        'ChkAmbil
        '
        Me.ChkAmbil.AutoSize = True
        Me.ChkAmbil.Location = New System.Drawing.Point(470, 482)
        Me.ChkAmbil.Name = "ChkAmbil"
        Me.ChkAmbil.Size = New System.Drawing.Size(109, 20)
        Me.ChkAmbil.TabIndex = 2109
        Me.ChkAmbil.Text = "Tanggal Ambil"
        Me.ChkAmbil.UseVisualStyleBackColor = True
        '
        'LvService
        '
        Me.LvService.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader6, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader21})
        Me.LvService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvService.FullRowSelect = True
        Me.LvService.GridLines = True
        Me.LvService.Location = New System.Drawing.Point(12, 12)
        Me.LvService.Name = "LvService"
        Me.LvService.Size = New System.Drawing.Size(744, 150)
        Me.LvService.TabIndex = 2099
        Me.LvService.UseCompatibleStateImageBehavior = False
        Me.LvService.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No Faktur"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tanggal"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Customer"
        Me.ColumnHeader3.Width = 250
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Total"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Nota Hilang"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 0
        '
        'CmbHilang
        '
        Me.CmbHilang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHilang.FormattingEnabled = True
        Me.CmbHilang.Location = New System.Drawing.Point(238, 505)
        Me.CmbHilang.Name = "CmbHilang"
        Me.CmbHilang.Size = New System.Drawing.Size(280, 24)
        Me.CmbHilang.TabIndex = 2115
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(95, 508)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 16)
        Me.Label14.TabIndex = 2116
        Me.Label14.Text = "Nota hilang/diwakilkan"
        '
        'ChkSelesai
        '
        Me.ChkSelesai.AutoSize = True
        Me.ChkSelesai.Location = New System.Drawing.Point(113, 482)
        Me.ChkSelesai.Name = "ChkSelesai"
        Me.ChkSelesai.Size = New System.Drawing.Size(118, 20)
        Me.ChkSelesai.TabIndex = 2117
        Me.ChkSelesai.Text = "Tanggal Selesai"
        Me.ChkSelesai.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(529, 508)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 16)
        Me.Label15.TabIndex = 2119
        Me.Label15.Text = "Penerima"
        '
        'TxtPenerima
        '
        Me.TxtPenerima.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPenerima.Location = New System.Drawing.Point(596, 505)
        Me.TxtPenerima.MaxLength = 30
        Me.TxtPenerima.Name = "TxtPenerima"
        Me.TxtPenerima.Size = New System.Drawing.Size(238, 23)
        Me.TxtPenerima.TabIndex = 2118
        '
        'LvFinal
        '
        Me.LvFinal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader45, Me.ColumnHeader46})
        Me.LvFinal.FullRowSelect = True
        Me.LvFinal.GridLines = True
        Me.LvFinal.Location = New System.Drawing.Point(938, 12)
        Me.LvFinal.Name = "LvFinal"
        Me.LvFinal.Size = New System.Drawing.Size(392, 517)
        Me.LvFinal.TabIndex = 2120
        Me.LvFinal.UseCompatibleStateImageBehavior = False
        Me.LvFinal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "Keterangan"
        Me.ColumnHeader45.Width = 125
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "Isi"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader46.Width = 240
        '
        'BtnFinal
        '
        Me.BtnFinal.Location = New System.Drawing.Point(799, 166)
        Me.BtnFinal.Name = "BtnFinal"
        Me.BtnFinal.Size = New System.Drawing.Size(121, 26)
        Me.BtnFinal.TabIndex = 2121
        Me.BtnFinal.Text = "&Final Check"
        Me.BtnFinal.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(471, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 16)
        Me.Label16.TabIndex = 2122
        Me.Label16.Text = "Nama"
        '
        'TxtCariNama
        '
        Me.TxtCariNama.Location = New System.Drawing.Point(518, 167)
        Me.TxtCariNama.MaxLength = 12
        Me.TxtCariNama.Name = "TxtCariNama"
        Me.TxtCariNama.Size = New System.Drawing.Size(142, 23)
        Me.TxtCariNama.TabIndex = 2123
        Me.TxtCariNama.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnTampil
        '
        Me.BtnTampil.Location = New System.Drawing.Point(663, 166)
        Me.BtnTampil.Name = "BtnTampil"
        Me.BtnTampil.Size = New System.Drawing.Size(137, 26)
        Me.BtnTampil.TabIndex = 2124
        Me.BtnTampil.Text = "&Tampil Seluruh"
        Me.BtnTampil.UseVisualStyleBackColor = True
        '
        'Service_Jam_Ditinggal_Selesai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 540)
        Me.Controls.Add(Me.BtnTampil)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TxtCariNama)
        Me.Controls.Add(Me.BtnFinal)
        Me.Controls.Add(Me.LvFinal)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TxtPenerima)
        Me.Controls.Add(Me.ChkSelesai)
        Me.Controls.Add(Me.CmbHilang)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TglAmbil)
        Me.Controls.Add(Me.TglSelesai)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglFaktur)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ChkAmbil)
        Me.Controls.Add(Me.LvService)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_Ditinggal_Selesai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Penyelesaian Service Umum **"
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
