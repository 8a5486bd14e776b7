Partial Class Adjustment_Stock
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBarang1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBarang2 = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TglAdjust = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtKdAdjust = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtKet = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LDummy = New System.Windows.Forms.ListView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtKdBarang1 = New System.Windows.Forms.TextBox()
        Me.TxtNama1 = New System.Windows.Forms.TextBox()
        Me.TxtStock1 = New System.Windows.Forms.TextBox()
        Me.TxtHBeli1 = New System.Windows.Forms.TextBox()
        Me.TxtHJual1 = New System.Windows.Forms.TextBox()
        Me.TxtJlh1 = New System.Windows.Forms.TextBox()
        Me.TxtTotal1 = New System.Windows.Forms.TextBox()
        Me.TxtTglBeli1 = New System.Windows.Forms.TextBox()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LMasuk = New System.Windows.Forms.ListView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtSub1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtKdBarang2 = New System.Windows.Forms.TextBox()
        Me.TxtNama2 = New System.Windows.Forms.TextBox()
        Me.TxtStock2 = New System.Windows.Forms.TextBox()
        Me.TxtHBeli2 = New System.Windows.Forms.TextBox()
        Me.TxtHJual2 = New System.Windows.Forms.TextBox()
        Me.TxtJlh2 = New System.Windows.Forms.TextBox()
        Me.TxtTotal2 = New System.Windows.Forms.TextBox()
        Me.TxtNFP = New System.Windows.Forms.TextBox()
        Me.TxtTglBeli2 = New System.Windows.Forms.TextBox()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LKeluar = New System.Windows.Forms.ListView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtSub2 = New System.Windows.Forms.TextBox()
        Me.BtnSimpan = New System.Windows.Forms.Button()
        Me.BtnHapus = New System.Windows.Forms.Button()
        Me.BtnCetak = New System.Windows.Forms.Button()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Barang"
        Me.ColumnHeader18.Width = 404
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Kode Barang"
        Me.ColumnHeader19.Width = 133
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Stock"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader25.Width = 53
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "H.Beli"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader26.Width = 93
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "H.Jual"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 93
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Tgl Beli"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader31.Width = 0
        '
        'LBarang1
        '
        Me.LBarang1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader20, Me.ColumnHeader31})
        Me.LBarang1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang1.FullRowSelect = True
        Me.LBarang1.GridLines = True
        Me.LBarang1.HideSelection = False
        Me.LBarang1.Location = New System.Drawing.Point(22, 99)
        Me.LBarang1.Name = "LBarang1"
        Me.LBarang1.Size = New System.Drawing.Size(800, 150)
        Me.LBarang1.TabIndex = 4
        Me.LBarang1.UseCompatibleStateImageBehavior = False
        Me.LBarang1.View = System.Windows.Forms.View.Details
        Me.LBarang1.Visible = False
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Barang"
        Me.ColumnHeader15.Width = 404
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Kode Barang"
        Me.ColumnHeader16.Width = 133
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Stock"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 53
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "H.Beli"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader27.Width = 93
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "H.Jual"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 93
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "NF Pembelian"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 120
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Tgl Beli"
        Me.ColumnHeader32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader32.Width = 0
        '
        'LBarang2
        '
        Me.LBarang2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader27, Me.ColumnHeader21, Me.ColumnHeader28, Me.ColumnHeader32})
        Me.LBarang2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang2.FullRowSelect = True
        Me.LBarang2.GridLines = True
        Me.LBarang2.HideSelection = False
        Me.LBarang2.Location = New System.Drawing.Point(22, 343)
        Me.LBarang2.Name = "LBarang2"
        Me.LBarang2.Size = New System.Drawing.Size(920, 150)
        Me.LBarang2.TabIndex = 5
        Me.LBarang2.UseCompatibleStateImageBehavior = False
        Me.LBarang2.View = System.Windows.Forms.View.Details
        Me.LBarang2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tanggal"
        '
        'TglAdjust
        '
        Me.TglAdjust.CustomFormat = "dd-MMM-yyyy"
        Me.TglAdjust.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglAdjust.Location = New System.Drawing.Point(82, 12)
        Me.TglAdjust.Name = "TglAdjust"
        Me.TglAdjust.Size = New System.Drawing.Size(130, 23)
        Me.TglAdjust.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(232, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kode Adjustment"
        '
        'TxtKdAdjust
        '
        Me.TxtKdAdjust.Location = New System.Drawing.Point(350, 12)
        Me.TxtKdAdjust.Name = "TxtKdAdjust"
        Me.TxtKdAdjust.Size = New System.Drawing.Size(150, 23)
        Me.TxtKdAdjust.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(520, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Keterangan"
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(605, 12)
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(483, 23)
        Me.TxtKet.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtKdBarang1)
        Me.GroupBox1.Controls.Add(Me.TxtNama1)
        Me.GroupBox1.Controls.Add(Me.TxtStock1)
        Me.GroupBox1.Controls.Add(Me.TxtHBeli1)
        Me.GroupBox1.Controls.Add(Me.TxtHJual1)
        Me.GroupBox1.Controls.Add(Me.TxtJlh1)
        Me.GroupBox1.Controls.Add(Me.TxtTotal1)
        Me.GroupBox1.Controls.Add(Me.TxtTglBeli1)
        Me.GroupBox1.Controls.Add(Me.LMasuk)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TxtSub1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1076, 240)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Barang Masuk"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.TxtKdBarang2)
        Me.GroupBox2.Controls.Add(Me.TxtNama2)
        Me.GroupBox2.Controls.Add(Me.TxtStock2)
        Me.GroupBox2.Controls.Add(Me.TxtHBeli2)
        Me.GroupBox2.Controls.Add(Me.TxtHJual2)
        Me.GroupBox2.Controls.Add(Me.TxtJlh2)
        Me.GroupBox2.Controls.Add(Me.TxtTotal2)
        Me.GroupBox2.Controls.Add(Me.TxtNFP)
        Me.GroupBox2.Controls.Add(Me.TxtTglBeli2)
        Me.GroupBox2.Controls.Add(Me.LKeluar)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TxtSub2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 289)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1076, 240)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Barang Keluar"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnCetak)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 531)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1076, 52)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ""
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Barang"
        Me.ColumnHeader22.Width = 200
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Kode Barang"
        Me.ColumnHeader23.Width = 100
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Jumlah"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 60
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Pembeda"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 60
        '
        'LDummy
        '
        Me.LDummy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader30})
        Me.LDummy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDummy.FullRowSelect = True
        Me.LDummy.GridLines = True
        Me.LDummy.HideSelection = False
        Me.LDummy.Location = New System.Drawing.Point(960, 540)
        Me.LDummy.Name = "LDummy"
        Me.LDummy.Size = New System.Drawing.Size(120, 40)
        Me.LDummy.TabIndex = 11
        Me.LDummy.UseCompatibleStateImageBehavior = False
        Me.LDummy.View = System.Windows.Forms.View.Details
        Me.LDummy.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Kode Barang"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(150, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Nama Barang"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(550, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Stock"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(610, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "H.Beli"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(705, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "H.Jual"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(800, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Jumlah"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(860, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Total"
        '
        'TxtKdBarang1
        '
        Me.TxtKdBarang1.Location = New System.Drawing.Point(10, 32)
        Me.TxtKdBarang1.Name = "TxtKdBarang1"
        Me.TxtKdBarang1.Size = New System.Drawing.Size(140, 23)
        Me.TxtKdBarang1.TabIndex = 7
        '
        'TxtNama1
        '
        Me.TxtNama1.Location = New System.Drawing.Point(150, 32)
        Me.TxtNama1.Name = "TxtNama1"
        Me.TxtNama1.ReadOnly = True
        Me.TxtNama1.Size = New System.Drawing.Size(400, 23)
        Me.TxtNama1.TabIndex = 8
        '
        'TxtStock1
        '
        Me.TxtStock1.Location = New System.Drawing.Point(550, 32)
        Me.TxtStock1.Name = "TxtStock1"
        Me.TxtStock1.ReadOnly = True
        Me.TxtStock1.Size = New System.Drawing.Size(60, 23)
        Me.TxtStock1.TabIndex = 9
        Me.TxtStock1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHBeli1
        '
        Me.TxtHBeli1.Location = New System.Drawing.Point(610, 32)
        Me.TxtHBeli1.Name = "TxtHBeli1"
        Me.TxtHBeli1.Size = New System.Drawing.Size(95, 23)
        Me.TxtHBeli1.TabIndex = 10
        Me.TxtHBeli1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHJual1
        '
        Me.TxtHJual1.Location = New System.Drawing.Point(705, 32)
        Me.TxtHJual1.Name = "TxtHJual1"
        Me.TxtHJual1.Size = New System.Drawing.Size(95, 23)
        Me.TxtHJual1.TabIndex = 11
        Me.TxtHJual1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtJlh1
        '
        Me.TxtJlh1.Location = New System.Drawing.Point(800, 32)
        Me.TxtJlh1.Name = "TxtJlh1"
        Me.TxtJlh1.Size = New System.Drawing.Size(60, 23)
        Me.TxtJlh1.TabIndex = 12
        Me.TxtJlh1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotal1
        '
        Me.TxtTotal1.Location = New System.Drawing.Point(860, 32)
        Me.TxtTotal1.Name = "TxtTotal1"
        Me.TxtTotal1.ReadOnly = True
        Me.TxtTotal1.Size = New System.Drawing.Size(105, 23)
        Me.TxtTotal1.TabIndex = 13
        Me.TxtTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTglBeli1
        '
        Me.TxtTglBeli1.Location = New System.Drawing.Point(965, 32)
        Me.TxtTglBeli1.Name = "TxtTglBeli1"
        Me.TxtTglBeli1.ReadOnly = True
        Me.TxtTglBeli1.Size = New System.Drawing.Size(100, 23)
        Me.TxtTglBeli1.TabIndex = 14
        Me.TxtTglBeli1.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Barang"
        Me.ColumnHeader1.Width = 404
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kode Barang"
        Me.ColumnHeader2.Width = 133
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Stock"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 54
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "H.Beli"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 92
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "H.Jual"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 92
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Jumlah"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 55
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Total"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 102
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Tgl Beli"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader33.Width = 0
        '
        'LMasuk
        '
        Me.LMasuk.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader33})
        Me.LMasuk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LMasuk.FullRowSelect = True
        Me.LMasuk.GridLines = True
        Me.LMasuk.HideSelection = False
        Me.LMasuk.Location = New System.Drawing.Point(10, 58)
        Me.LMasuk.Name = "LMasuk"
        Me.LMasuk.Size = New System.Drawing.Size(1056, 145)
        Me.LMasuk.TabIndex = 15
        Me.LMasuk.UseCompatibleStateImageBehavior = False
        Me.LMasuk.View = System.Windows.Forms.View.Details
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(795, 212)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Sub Total"
        '
        'TxtSub1
        '
        Me.TxtSub1.Location = New System.Drawing.Point(860, 209)
        Me.TxtSub1.Name = "TxtSub1"
        Me.TxtSub1.ReadOnly = True
        Me.TxtSub1.Size = New System.Drawing.Size(105, 23)
        Me.TxtSub1.TabIndex = 17
        Me.TxtSub1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Kode Barang"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(150, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Nama Barang"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(550, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Stock"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(610, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "H.Beli"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(705, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "H.Jual"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(800, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Jumlah"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(860, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Total"
        '
        'TxtKdBarang2
        '
        Me.TxtKdBarang2.Location = New System.Drawing.Point(10, 32)
        Me.TxtKdBarang2.Name = "TxtKdBarang2"
        Me.TxtKdBarang2.Size = New System.Drawing.Size(140, 23)
        Me.TxtKdBarang2.TabIndex = 7
        '
        'TxtNama2
        '
        Me.TxtNama2.Location = New System.Drawing.Point(150, 32)
        Me.TxtNama2.Name = "TxtNama2"
        Me.TxtNama2.ReadOnly = True
        Me.TxtNama2.Size = New System.Drawing.Size(400, 23)
        Me.TxtNama2.TabIndex = 8
        '
        'TxtStock2
        '
        Me.TxtStock2.Location = New System.Drawing.Point(550, 32)
        Me.TxtStock2.Name = "TxtStock2"
        Me.TxtStock2.ReadOnly = True
        Me.TxtStock2.Size = New System.Drawing.Size(60, 23)
        Me.TxtStock2.TabIndex = 9
        Me.TxtStock2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHBeli2
        '
        Me.TxtHBeli2.Location = New System.Drawing.Point(610, 32)
        Me.TxtHBeli2.Name = "TxtHBeli2"
        Me.TxtHBeli2.ReadOnly = True
        Me.TxtHBeli2.Size = New System.Drawing.Size(95, 23)
        Me.TxtHBeli2.TabIndex = 10
        Me.TxtHBeli2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHJual2
        '
        Me.TxtHJual2.Location = New System.Drawing.Point(705, 32)
        Me.TxtHJual2.Name = "TxtHJual2"
        Me.TxtHJual2.ReadOnly = True
        Me.TxtHJual2.Size = New System.Drawing.Size(95, 23)
        Me.TxtHJual2.TabIndex = 11
        Me.TxtHJual2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtJlh2
        '
        Me.TxtJlh2.Location = New System.Drawing.Point(800, 32)
        Me.TxtJlh2.Name = "TxtJlh2"
        Me.TxtJlh2.Size = New System.Drawing.Size(60, 23)
        Me.TxtJlh2.TabIndex = 12
        Me.TxtJlh2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotal2
        '
        Me.TxtTotal2.Location = New System.Drawing.Point(860, 32)
        Me.TxtTotal2.Name = "TxtTotal2"
        Me.TxtTotal2.ReadOnly = True
        Me.TxtTotal2.Size = New System.Drawing.Size(105, 23)
        Me.TxtTotal2.TabIndex = 13
        Me.TxtTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNFP
        '
        Me.TxtNFP.Location = New System.Drawing.Point(965, 32)
        Me.TxtNFP.Name = "TxtNFP"
        Me.TxtNFP.ReadOnly = True
        Me.TxtNFP.Size = New System.Drawing.Size(100, 23)
        Me.TxtNFP.TabIndex = 14
        Me.TxtNFP.Visible = False
        '
        'TxtTglBeli2
        '
        Me.TxtTglBeli2.Location = New System.Drawing.Point(965, 32)
        Me.TxtTglBeli2.Name = "TxtTglBeli2"
        Me.TxtTglBeli2.ReadOnly = True
        Me.TxtTglBeli2.Size = New System.Drawing.Size(100, 23)
        Me.TxtTglBeli2.TabIndex = 15
        Me.TxtTglBeli2.Visible = False
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Barang"
        Me.ColumnHeader8.Width = 404
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode Barang"
        Me.ColumnHeader9.Width = 133
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Stock"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 54
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "H.Beli"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 92
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "H.Jual"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 92
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Jumlah"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 55
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Total"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 102
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "NF Pembelian"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader29.Width = 120
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Tgl Beli"
        Me.ColumnHeader34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader34.Width = 0
        '
        'LKeluar
        '
        Me.LKeluar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader29, Me.ColumnHeader34})
        Me.LKeluar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LKeluar.FullRowSelect = True
        Me.LKeluar.GridLines = True
        Me.LKeluar.HideSelection = False
        Me.LKeluar.Location = New System.Drawing.Point(10, 58)
        Me.LKeluar.Name = "LKeluar"
        Me.LKeluar.Size = New System.Drawing.Size(1056, 145)
        Me.LKeluar.TabIndex = 16
        Me.LKeluar.UseCompatibleStateImageBehavior = False
        Me.LKeluar.View = System.Windows.Forms.View.Details
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(795, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Sub Total"
        '
        'TxtSub2
        '
        Me.TxtSub2.Location = New System.Drawing.Point(860, 209)
        Me.TxtSub2.Name = "TxtSub2"
        Me.TxtSub2.ReadOnly = True
        Me.TxtSub2.Size = New System.Drawing.Size(105, 23)
        Me.TxtSub2.TabIndex = 18
        Me.TxtSub2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(10, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(90, 27)
        Me.BtnSimpan.TabIndex = 0
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(106, 16)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(90, 27)
        Me.BtnHapus.TabIndex = 1
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(202, 16)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(90, 27)
        Me.BtnCetak.TabIndex = 2
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(298, 16)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(90, 27)
        Me.BtnRefresh.TabIndex = 3
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(394, 16)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(90, 27)
        Me.BtnExit.TabIndex = 4
        Me.BtnExit.Text = "&Keluar"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'Adjustment_Stock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 590)
        Me.Controls.Add(Me.LBarang1)
        Me.Controls.Add(Me.LBarang2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TglAdjust)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtKdAdjust)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtKet)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.LDummy)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Adjustment_Stock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Adjustment Stock **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TglAdjust As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtKdAdjust As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtJlh1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHBeli1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtStock1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNama1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdBarang1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtTotal1 As System.Windows.Forms.TextBox
    Friend WithEvents LMasuk As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtSub1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSub2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LKeluar As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTotal2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtJlh2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHBeli2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtStock2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNama2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdBarang2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents LBarang1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
End Class
