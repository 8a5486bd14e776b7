Partial Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtKA = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtNamaSupplier = New System.Windows.Forms.TextBox
        Me.TxtKdSupplier = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.LSupplier = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtTotalJlh = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
        Me.TxtNFP = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.CmbJenis = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.LDummy = New System.Windows.Forms.ListView
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
        Me.Label20 = New System.Windows.Forms.Label
        Me.TxtNominal = New System.Windows.Forms.TextBox
        Me.TxtKdSup = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtKdModal = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtKat = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtMerk = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtJenis = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtSO = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.LblDisc4 = New System.Windows.Forms.Label
        Me.LblDisc3 = New System.Windows.Forms.Label
        Me.LblDisc2 = New System.Windows.Forms.Label
        Me.LblDisc1 = New System.Windows.Forms.Label
        Me.TxtGrandTotal = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ChkPPn = New System.Windows.Forms.CheckBox
        Me.TxtPPn = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtSubTotal = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtDisc44 = New System.Windows.Forms.TextBox
        Me.TxtDisc33 = New System.Windows.Forms.TextBox
        Me.TxtDisc22 = New System.Windows.Forms.TextBox
        Me.TxtDisc11 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.TxtDisc4 = New System.Windows.Forms.TextBox
        Me.TxtDisc3 = New System.Windows.Forms.TextBox
        Me.TxtDisc2 = New System.Windows.Forms.TextBox
        Me.TxtDisc1 = New System.Windows.Forms.TextBox
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtJlh = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtHBeli = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtStock = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.LvItems = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
        Me.Label24 = New System.Windows.Forms.Label
        Me.TxtNoFak = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.TxtNoFak)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TxtKA)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.TxtKet)
        Me.GroupBox1.Controls.Add(Me.TglFaktur)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtNoFaktur)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TxtNamaSupplier)
        Me.GroupBox1.Controls.Add(Me.TxtKdSupplier)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(913, 101)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Retur Pembelian"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(446, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 16)
        Me.Label5.TabIndex = 182
        Me.Label5.Text = "Kode Account"
        '
        'TxtKA
        '
        Me.TxtKA.Location = New System.Drawing.Point(536, 43)
        Me.TxtKA.MaxLength = 10
        Me.TxtKA.Name = "TxtKA"
        Me.TxtKA.ReadOnly = True
        Me.TxtKA.Size = New System.Drawing.Size(313, 23)
        Me.TxtKA.TabIndex = 181
        Me.TxtKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(22, 71)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 16)
        Me.Label19.TabIndex = 180
        Me.Label19.Text = "Keterangan"
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(123, 68)
        Me.TxtKet.MaxLength = 70
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(496, 23)
        Me.TxtKet.TabIndex = 5
        '
        'TglFaktur
        '
        Me.TglFaktur.Location = New System.Drawing.Point(123, 18)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(202, 23)
        Me.TglFaktur.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(446, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Nomor Retur"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Tanggal"
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(536, 18)
        Me.TxtNoFaktur.MaxLength = 14
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.Size = New System.Drawing.Size(152, 23)
        Me.TxtNoFaktur.TabIndex = 2
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Kode Supplier"
        '
        'TxtNamaSupplier
        '
        Me.TxtNamaSupplier.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaSupplier.Location = New System.Drawing.Point(223, 43)
        Me.TxtNamaSupplier.Name = "TxtNamaSupplier"
        Me.TxtNamaSupplier.Size = New System.Drawing.Size(213, 23)
        Me.TxtNamaSupplier.TabIndex = 4
        '
        'TxtKdSupplier
        '
        Me.TxtKdSupplier.Location = New System.Drawing.Point(123, 43)
        Me.TxtKdSupplier.MaxLength = 10
        Me.TxtKdSupplier.Name = "TxtKdSupplier"
        Me.TxtKdSupplier.Size = New System.Drawing.Size(97, 23)
        Me.TxtKdSupplier.TabIndex = 3
        Me.TxtKdSupplier.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnCetak)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(932, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(143, 185)
        Me.GroupBox3.TabIndex = 35
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(9, 144)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(125, 32)
        Me.BtnExit.TabIndex = 21
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(9, 112)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(125, 32)
        Me.BtnRefresh.TabIndex = 20
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(9, 80)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(125, 32)
        Me.BtnCetak.TabIndex = 19
        Me.BtnCetak.Text = "&Cetak Ulang Faktur"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(9, 48)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(125, 32)
        Me.BtnHapus.TabIndex = 18
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(9, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(125, 32)
        Me.BtnSimpan.TabIndex = 17
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'LSupplier
        '
        Me.LSupplier.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LSupplier.FullRowSelect = True
        Me.LSupplier.GridLines = True
        Me.LSupplier.Location = New System.Drawing.Point(932, 264)
        Me.LSupplier.Name = "LSupplier"
        Me.LSupplier.Size = New System.Drawing.Size(346, 150)
        Me.LSupplier.TabIndex = 34
        Me.LSupplier.UseCompatibleStateImageBehavior = False
        Me.LSupplier.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode Supplier"
        Me.ColumnHeader1.Width = 97
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nama"
        Me.ColumnHeader2.Width = 214
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtTotalJlh)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.LBarang)
        Me.GroupBox2.Controls.Add(Me.TxtNFP)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.CmbJenis)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.LDummy)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.TxtNominal)
        Me.GroupBox2.Controls.Add(Me.TxtKdSup)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TxtKdModal)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.TxtKat)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.TxtMerk)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TxtJenis)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TxtSO)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.TxtKdBarang)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.LblDisc4)
        Me.GroupBox2.Controls.Add(Me.LblDisc3)
        Me.GroupBox2.Controls.Add(Me.LblDisc2)
        Me.GroupBox2.Controls.Add(Me.LblDisc1)
        Me.GroupBox2.Controls.Add(Me.TxtGrandTotal)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.ChkPPn)
        Me.GroupBox2.Controls.Add(Me.TxtPPn)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.TxtSubTotal)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtDisc44)
        Me.GroupBox2.Controls.Add(Me.TxtDisc33)
        Me.GroupBox2.Controls.Add(Me.TxtDisc22)
        Me.GroupBox2.Controls.Add(Me.TxtDisc11)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.TxtDisc4)
        Me.GroupBox2.Controls.Add(Me.TxtDisc3)
        Me.GroupBox2.Controls.Add(Me.TxtDisc2)
        Me.GroupBox2.Controls.Add(Me.TxtDisc1)
        Me.GroupBox2.Controls.Add(Me.TxtTotal)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TxtJlh)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TxtHBeli)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TxtStock)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.LvItems)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 107)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(913, 384)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Items"
        '
        'TxtTotalJlh
        '
        Me.TxtTotalJlh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalJlh.Location = New System.Drawing.Point(110, 308)
        Me.TxtTotalJlh.MaxLength = 30
        Me.TxtTotalJlh.Name = "TxtTotalJlh"
        Me.TxtTotalJlh.ReadOnly = True
        Me.TxtTotalJlh.Size = New System.Drawing.Size(64, 22)
        Me.TxtTotalJlh.TabIndex = 214
        Me.TxtTotalJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(7, 308)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(97, 22)
        Me.Label23.TabIndex = 213
        Me.Label23.Text = "Total Jlh Barang"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader25, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader39})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(7, 139)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(900, 147)
        Me.LBarang.TabIndex = 172
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Kode Barang"
        Me.ColumnHeader18.Width = 140
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "SO"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 70
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Jenis"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader25.Width = 72
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Merk"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 120
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Kategori"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 79
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Kode Modal"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader29.Width = 86
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Kode Supplier"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 83
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Stock"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader31.Width = 45
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "H.Beli"
        Me.ColumnHeader32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader32.Width = 83
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "NF Pembelian"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader39.Width = 90
        '
        'TxtNFP
        '
        Me.TxtNFP.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNFP.Location = New System.Drawing.Point(795, 79)
        Me.TxtNFP.Name = "TxtNFP"
        Me.TxtNFP.ReadOnly = True
        Me.TxtNFP.Size = New System.Drawing.Size(112, 22)
        Me.TxtNFP.TabIndex = 212
        Me.TxtNFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(795, 59)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(112, 18)
        Me.Label21.TabIndex = 211
        Me.Label21.Text = "NF Pembelian"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbJenis
        '
        Me.CmbJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenis.FormattingEnabled = True
        Me.CmbJenis.Location = New System.Drawing.Point(81, 342)
        Me.CmbJenis.Name = "CmbJenis"
        Me.CmbJenis.Size = New System.Drawing.Size(143, 24)
        Me.CmbJenis.TabIndex = 210
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 345)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.TabIndex = 209
        Me.Label8.Text = "Jenis Retur"
        '
        'LDummy
        '
        Me.LDummy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader41})
        Me.LDummy.FullRowSelect = True
        Me.LDummy.GridLines = True
        Me.LDummy.Location = New System.Drawing.Point(22, 188)
        Me.LDummy.Name = "LDummy"
        Me.LDummy.Size = New System.Drawing.Size(622, 89)
        Me.LDummy.TabIndex = 173
        Me.LDummy.UseCompatibleStateImageBehavior = False
        Me.LDummy.View = System.Windows.Forms.View.Details
        Me.LDummy.Visible = False
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "SO"
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Jenis"
        Me.ColumnHeader21.Width = 84
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Merk"
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Kategori"
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Modal"
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "Supplier"
        '
        'ColumnHeader37
        '
        Me.ColumnHeader37.Text = "Kd Barang"
        Me.ColumnHeader37.Width = 77
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Jlh"
        Me.ColumnHeader38.Width = 48
        '
        'ColumnHeader41
        '
        Me.ColumnHeader41.Text = "NFP"
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(621, 59)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 18)
        Me.Label20.TabIndex = 208
        Me.Label20.Text = "Disc Nominal"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNominal
        '
        Me.TxtNominal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNominal.Location = New System.Drawing.Point(621, 79)
        Me.TxtNominal.MaxLength = 8
        Me.TxtNominal.Name = "TxtNominal"
        Me.TxtNominal.Size = New System.Drawing.Size(77, 22)
        Me.TxtNominal.TabIndex = 207
        Me.TxtNominal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtKdSup
        '
        Me.TxtKdSup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdSup.Location = New System.Drawing.Point(777, 35)
        Me.TxtKdSup.MaxLength = 30
        Me.TxtKdSup.Name = "TxtKdSup"
        Me.TxtKdSup.ReadOnly = True
        Me.TxtKdSup.Size = New System.Drawing.Size(99, 22)
        Me.TxtKdSup.TabIndex = 206
        Me.TxtKdSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(777, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 18)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "Kode Supplier"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKdModal
        '
        Me.TxtKdModal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdModal.Location = New System.Drawing.Point(678, 35)
        Me.TxtKdModal.MaxLength = 30
        Me.TxtKdModal.Name = "TxtKdModal"
        Me.TxtKdModal.ReadOnly = True
        Me.TxtKdModal.Size = New System.Drawing.Size(97, 22)
        Me.TxtKdModal.TabIndex = 204
        Me.TxtKdModal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(678, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 18)
        Me.Label18.TabIndex = 203
        Me.Label18.Text = "Kode Modal"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKat
        '
        Me.TxtKat.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKat.Location = New System.Drawing.Point(579, 35)
        Me.TxtKat.MaxLength = 30
        Me.TxtKat.Name = "TxtKat"
        Me.TxtKat.ReadOnly = True
        Me.TxtKat.Size = New System.Drawing.Size(97, 22)
        Me.TxtKat.TabIndex = 202
        Me.TxtKat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(579, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 18)
        Me.Label16.TabIndex = 201
        Me.Label16.Text = "Kategori"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtMerk
        '
        Me.TxtMerk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMerk.Location = New System.Drawing.Point(388, 35)
        Me.TxtMerk.MaxLength = 30
        Me.TxtMerk.Name = "TxtMerk"
        Me.TxtMerk.ReadOnly = True
        Me.TxtMerk.Size = New System.Drawing.Size(189, 22)
        Me.TxtMerk.TabIndex = 200
        Me.TxtMerk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(388, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(189, 18)
        Me.Label7.TabIndex = 199
        Me.Label7.Text = "Merk"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJenis
        '
        Me.TxtJenis.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJenis.Location = New System.Drawing.Point(294, 35)
        Me.TxtJenis.MaxLength = 30
        Me.TxtJenis.Name = "TxtJenis"
        Me.TxtJenis.ReadOnly = True
        Me.TxtJenis.Size = New System.Drawing.Size(92, 22)
        Me.TxtJenis.TabIndex = 198
        Me.TxtJenis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(294, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 18)
        Me.Label6.TabIndex = 197
        Me.Label6.Text = "Jenis"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtSO
        '
        Me.TxtSO.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSO.Location = New System.Drawing.Point(213, 35)
        Me.TxtSO.MaxLength = 30
        Me.TxtSO.Name = "TxtSO"
        Me.TxtSO.ReadOnly = True
        Me.TxtSO.Size = New System.Drawing.Size(79, 22)
        Me.TxtSO.TabIndex = 196
        Me.TxtSO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(213, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 18)
        Me.Label22.TabIndex = 195
        Me.Label22.Text = "SO"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdBarang.Location = New System.Drawing.Point(7, 35)
        Me.TxtKdBarang.MaxLength = 30
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(204, 22)
        Me.TxtKdBarang.TabIndex = 193
        Me.TxtKdBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(204, 18)
        Me.Label11.TabIndex = 194
        Me.Label11.Text = "Kode Barang"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDisc4
        '
        Me.LblDisc4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDisc4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisc4.Location = New System.Drawing.Point(510, 59)
        Me.LblDisc4.Name = "LblDisc4"
        Me.LblDisc4.Size = New System.Drawing.Size(109, 18)
        Me.LblDisc4.TabIndex = 192
        Me.LblDisc4.Text = "Diskon 4"
        Me.LblDisc4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDisc3
        '
        Me.LblDisc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDisc3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisc3.Location = New System.Drawing.Point(399, 59)
        Me.LblDisc3.Name = "LblDisc3"
        Me.LblDisc3.Size = New System.Drawing.Size(109, 18)
        Me.LblDisc3.TabIndex = 191
        Me.LblDisc3.Text = "Diskon 3"
        Me.LblDisc3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDisc2
        '
        Me.LblDisc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDisc2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisc2.Location = New System.Drawing.Point(288, 59)
        Me.LblDisc2.Name = "LblDisc2"
        Me.LblDisc2.Size = New System.Drawing.Size(109, 18)
        Me.LblDisc2.TabIndex = 190
        Me.LblDisc2.Text = "Diskon 2"
        Me.LblDisc2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDisc1
        '
        Me.LblDisc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDisc1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisc1.Location = New System.Drawing.Point(176, 59)
        Me.LblDisc1.Name = "LblDisc1"
        Me.LblDisc1.Size = New System.Drawing.Size(110, 18)
        Me.LblDisc1.TabIndex = 189
        Me.LblDisc1.Text = "Diskon 1"
        Me.LblDisc1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtGrandTotal
        '
        Me.TxtGrandTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGrandTotal.Location = New System.Drawing.Point(737, 357)
        Me.TxtGrandTotal.MaxLength = 30
        Me.TxtGrandTotal.Name = "TxtGrandTotal"
        Me.TxtGrandTotal.ReadOnly = True
        Me.TxtGrandTotal.Size = New System.Drawing.Size(139, 22)
        Me.TxtGrandTotal.TabIndex = 171
        Me.TxtGrandTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(634, 358)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 21)
        Me.Label15.TabIndex = 170
        Me.Label15.Text = "Grand Total"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkPPn
        '
        Me.ChkPPn.AutoSize = True
        Me.ChkPPn.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPPn.Location = New System.Drawing.Point(737, 337)
        Me.ChkPPn.Name = "ChkPPn"
        Me.ChkPPn.Size = New System.Drawing.Size(15, 14)
        Me.ChkPPn.TabIndex = 16
        Me.ChkPPn.UseVisualStyleBackColor = True
        '
        'TxtPPn
        '
        Me.TxtPPn.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPPn.Location = New System.Drawing.Point(755, 333)
        Me.TxtPPn.MaxLength = 30
        Me.TxtPPn.Name = "TxtPPn"
        Me.TxtPPn.ReadOnly = True
        Me.TxtPPn.Size = New System.Drawing.Size(121, 22)
        Me.TxtPPn.TabIndex = 168
        Me.TxtPPn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(634, 334)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 21)
        Me.Label14.TabIndex = 167
        Me.Label14.Text = "PPN"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSubTotal
        '
        Me.TxtSubTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSubTotal.Location = New System.Drawing.Point(737, 309)
        Me.TxtSubTotal.MaxLength = 30
        Me.TxtSubTotal.Name = "TxtSubTotal"
        Me.TxtSubTotal.ReadOnly = True
        Me.TxtSubTotal.Size = New System.Drawing.Size(139, 22)
        Me.TxtSubTotal.TabIndex = 166
        Me.TxtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(634, 310)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(97, 21)
        Me.Label13.TabIndex = 165
        Me.Label13.Text = "Sub Total"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDisc44
        '
        Me.TxtDisc44.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc44.Location = New System.Drawing.Point(564, 79)
        Me.TxtDisc44.MaxLength = 4
        Me.TxtDisc44.Name = "TxtDisc44"
        Me.TxtDisc44.ReadOnly = True
        Me.TxtDisc44.Size = New System.Drawing.Size(55, 22)
        Me.TxtDisc44.TabIndex = 163
        Me.TxtDisc44.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc33
        '
        Me.TxtDisc33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc33.Location = New System.Drawing.Point(453, 79)
        Me.TxtDisc33.MaxLength = 4
        Me.TxtDisc33.Name = "TxtDisc33"
        Me.TxtDisc33.ReadOnly = True
        Me.TxtDisc33.Size = New System.Drawing.Size(55, 22)
        Me.TxtDisc33.TabIndex = 162
        Me.TxtDisc33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc22
        '
        Me.TxtDisc22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc22.Location = New System.Drawing.Point(342, 79)
        Me.TxtDisc22.MaxLength = 4
        Me.TxtDisc22.Name = "TxtDisc22"
        Me.TxtDisc22.ReadOnly = True
        Me.TxtDisc22.Size = New System.Drawing.Size(55, 22)
        Me.TxtDisc22.TabIndex = 161
        Me.TxtDisc22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc11
        '
        Me.TxtDisc11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc11.Location = New System.Drawing.Point(231, 79)
        Me.TxtDisc11.MaxLength = 4
        Me.TxtDisc11.Name = "TxtDisc11"
        Me.TxtDisc11.ReadOnly = True
        Me.TxtDisc11.Size = New System.Drawing.Size(55, 22)
        Me.TxtDisc11.TabIndex = 160
        Me.TxtDisc11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(543, 82)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(19, 14)
        Me.Label33.TabIndex = 158
        Me.Label33.Text = "%"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(432, 82)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(19, 14)
        Me.Label32.TabIndex = 157
        Me.Label32.Text = "%"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(321, 82)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(19, 14)
        Me.Label31.TabIndex = 156
        Me.Label31.Text = "%"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(209, 82)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(19, 14)
        Me.Label30.TabIndex = 155
        Me.Label30.Text = "%"
        '
        'TxtDisc4
        '
        Me.TxtDisc4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc4.Location = New System.Drawing.Point(510, 79)
        Me.TxtDisc4.MaxLength = 2
        Me.TxtDisc4.Name = "TxtDisc4"
        Me.TxtDisc4.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc4.TabIndex = 14
        Me.TxtDisc4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc3
        '
        Me.TxtDisc3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc3.Location = New System.Drawing.Point(399, 79)
        Me.TxtDisc3.MaxLength = 2
        Me.TxtDisc3.Name = "TxtDisc3"
        Me.TxtDisc3.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc3.TabIndex = 13
        Me.TxtDisc3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc2
        '
        Me.TxtDisc2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc2.Location = New System.Drawing.Point(288, 79)
        Me.TxtDisc2.MaxLength = 2
        Me.TxtDisc2.Name = "TxtDisc2"
        Me.TxtDisc2.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc2.TabIndex = 12
        Me.TxtDisc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc1
        '
        Me.TxtDisc1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc1.Location = New System.Drawing.Point(176, 79)
        Me.TxtDisc1.MaxLength = 2
        Me.TxtDisc1.Name = "TxtDisc1"
        Me.TxtDisc1.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc1.TabIndex = 11
        Me.TxtDisc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotal
        '
        Me.TxtTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(700, 79)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(93, 22)
        Me.TxtTotal.TabIndex = 122
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(700, 59)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 18)
        Me.Label12.TabIndex = 121
        Me.Label12.Text = "Total"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJlh
        '
        Me.TxtJlh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlh.Location = New System.Drawing.Point(131, 79)
        Me.TxtJlh.MaxLength = 6
        Me.TxtJlh.Name = "TxtJlh"
        Me.TxtJlh.Size = New System.Drawing.Size(43, 22)
        Me.TxtJlh.TabIndex = 10
        Me.TxtJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(131, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 18)
        Me.Label10.TabIndex = 119
        Me.Label10.Text = "Jlh"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHBeli
        '
        Me.TxtHBeli.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHBeli.Location = New System.Drawing.Point(54, 79)
        Me.TxtHBeli.MaxLength = 10
        Me.TxtHBeli.Name = "TxtHBeli"
        Me.TxtHBeli.Size = New System.Drawing.Size(75, 22)
        Me.TxtHBeli.TabIndex = 9
        Me.TxtHBeli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(54, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 18)
        Me.Label9.TabIndex = 117
        Me.Label9.Text = "H.Beli"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtStock
        '
        Me.TxtStock.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStock.Location = New System.Drawing.Point(7, 79)
        Me.TxtStock.Name = "TxtStock"
        Me.TxtStock.ReadOnly = True
        Me.TxtStock.Size = New System.Drawing.Size(45, 22)
        Me.TxtStock.TabIndex = 114
        Me.TxtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 18)
        Me.Label17.TabIndex = 113
        Me.Label17.Text = "Stock"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LvItems
        '
        Me.LvItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader26, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader33, Me.ColumnHeader40})
        Me.LvItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvItems.FullRowSelect = True
        Me.LvItems.GridLines = True
        Me.LvItems.Location = New System.Drawing.Point(7, 103)
        Me.LvItems.Name = "LvItems"
        Me.LvItems.Size = New System.Drawing.Size(900, 204)
        Me.LvItems.TabIndex = 164
        Me.LvItems.UseCompatibleStateImageBehavior = False
        Me.LvItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Kode Barang"
        Me.ColumnHeader3.Width = 161
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "SO"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 58
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Jenis"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Merk"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 148
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Kategori"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 81
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Kode Modal"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 74
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Supplier"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader26.Width = 58
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "H.Beli"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 67
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Jumlah"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 48
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Total"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 101
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Disc 1"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "J.Disc 1"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Disc 2"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "J.Disc 2"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Disc 3"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "J.Disc 3"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Disc 4"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "J.Disc 4"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "D.Nominal"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "NF Pembelian"
        Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader40.Width = 130
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(632, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(87, 16)
        Me.Label24.TabIndex = 187
        Me.Label24.Text = "No Faktur Beli"
        '
        'TxtNoFak
        '
        Me.TxtNoFak.Location = New System.Drawing.Point(725, 68)
        Me.TxtNoFak.MaxLength = 14
        Me.TxtNoFak.Name = "TxtNoFak"
        Me.TxtNoFak.Size = New System.Drawing.Size(124, 23)
        Me.TxtNoFak.TabIndex = 186
        Me.TxtNoFak.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Retur_Pembelian
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1085, 505)
        Me.Controls.Add(Me.LSupplier)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Retur_Pembelian"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Retur Pembelian **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
