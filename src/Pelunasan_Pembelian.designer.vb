Partial Class Pelunasan_Pembelian
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TglVal = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtNoVal = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LblBayar = New System.Windows.Forms.Label
        Me.ChkPPN = New System.Windows.Forms.CheckBox
        Me.TxtTHutang = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.LFaktur = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TxtBayar = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtSisa = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtNominal = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtNDiskon = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtPDiskon = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtNilai = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtSupplier = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtTBayar = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.LPembayaran = New System.Windows.Forms.ListView
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtJumlah = New System.Windows.Forms.TextBox
        Me.CmbCB = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TglBayar = New System.Windows.Forms.DateTimePicker
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.LHutang = New System.Windows.Forms.ListView
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.GHutang = New System.Windows.Forms.GroupBox
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.CmbKolom = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.BtnTutup = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtKeterangan = New System.Windows.Forms.TextBox
        Me.TxtKodePP = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GHutang.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tanggal"
        '
        'TglVal
        '
        Me.TglVal.Location = New System.Drawing.Point(96, 4)
        Me.TglVal.Name = "TglVal"
        Me.TglVal.Size = New System.Drawing.Size(200, 23)
        Me.TglVal.TabIndex = 100
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(309, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "No Pelunasan"
        '
        'TxtNoVal
        '
        Me.TxtNoVal.Location = New System.Drawing.Point(403, 4)
        Me.TxtNoVal.MaxLength = 11
        Me.TxtNoVal.Name = "TxtNoVal"
        Me.TxtNoVal.Size = New System.Drawing.Size(143, 23)
        Me.TxtNoVal.TabIndex = 101
        Me.TxtNoVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblBayar)
        Me.GroupBox1.Controls.Add(Me.ChkPPN)
        Me.GroupBox1.Controls.Add(Me.TxtTHutang)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.LFaktur)
        Me.GroupBox1.Controls.Add(Me.TxtBayar)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TxtSisa)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TxtNominal)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtNDiskon)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TxtPDiskon)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TxtNilai)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TxtSupplier)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TglFaktur)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TxtNoFaktur)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 325)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Hutang / Retur"
        '
        'LblBayar
        '
        Me.LblBayar.AutoSize = True
        Me.LblBayar.Location = New System.Drawing.Point(488, 122)
        Me.LblBayar.Name = "LblBayar"
        Me.LblBayar.Size = New System.Drawing.Size(56, 16)
        Me.LblBayar.TabIndex = 28
        Me.LblBayar.Text = "LblBayar"
        '
        'ChkPPN
        '
        Me.ChkPPN.AutoSize = True
        Me.ChkPPN.Location = New System.Drawing.Point(221, 70)
        Me.ChkPPN.Name = "ChkPPN"
        Me.ChkPPN.Size = New System.Drawing.Size(49, 20)
        Me.ChkPPN.TabIndex = 26
        Me.ChkPPN.Text = "PPN"
        Me.ChkPPN.UseVisualStyleBackColor = True
        '
        'TxtTHutang
        '
        Me.TxtTHutang.Location = New System.Drawing.Point(460, 299)
        Me.TxtTHutang.Name = "TxtTHutang"
        Me.TxtTHutang.ReadOnly = True
        Me.TxtTHutang.Size = New System.Drawing.Size(143, 23)
        Me.TxtTHutang.TabIndex = 25
        Me.TxtTHutang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(371, 302)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 16)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Total Tagihan"
        '
        'LFaktur
        '
        Me.LFaktur.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader18})
        Me.LFaktur.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFaktur.FullRowSelect = True
        Me.LFaktur.GridLines = True
        Me.LFaktur.Location = New System.Drawing.Point(5, 144)
        Me.LFaktur.Name = "LFaktur"
        Me.LFaktur.Size = New System.Drawing.Size(598, 154)
        Me.LFaktur.TabIndex = 4
        Me.LFaktur.UseCompatibleStateImageBehavior = False
        Me.LFaktur.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No.Faktur"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tanggal"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Supplier"
        Me.ColumnHeader3.Width = 195
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Nilai Faktur"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 76
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "% Disc"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Diskon"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Disc Nominal"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Sisa"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Bayar"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "PPN"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 80
        '
        'TxtBayar
        '
        Me.TxtBayar.Location = New System.Drawing.Point(378, 119)
        Me.TxtBayar.MaxLength = 10
        Me.TxtBayar.Name = "TxtBayar"
        Me.TxtBayar.Size = New System.Drawing.Size(104, 23)
        Me.TxtBayar.TabIndex = 11
        Me.TxtBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(277, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Pembayaran"
        '
        'TxtSisa
        '
        Me.TxtSisa.Location = New System.Drawing.Point(97, 119)
        Me.TxtSisa.Name = "TxtSisa"
        Me.TxtSisa.ReadOnly = True
        Me.TxtSisa.Size = New System.Drawing.Size(118, 23)
        Me.TxtSisa.TabIndex = 10
        Me.TxtSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Sisa Tagihan"
        '
        'TxtNominal
        '
        Me.TxtNominal.Location = New System.Drawing.Point(378, 94)
        Me.TxtNominal.MaxLength = 9
        Me.TxtNominal.Name = "TxtNominal"
        Me.TxtNominal.Size = New System.Drawing.Size(104, 23)
        Me.TxtNominal.TabIndex = 9
        Me.TxtNominal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(277, 97)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Diskon Nominal"
        '
        'TxtNDiskon
        '
        Me.TxtNDiskon.Location = New System.Drawing.Point(164, 94)
        Me.TxtNDiskon.Name = "TxtNDiskon"
        Me.TxtNDiskon.ReadOnly = True
        Me.TxtNDiskon.Size = New System.Drawing.Size(104, 23)
        Me.TxtNDiskon.TabIndex = 8
        Me.TxtNDiskon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(141, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "%"
        '
        'TxtPDiskon
        '
        Me.TxtPDiskon.Location = New System.Drawing.Point(97, 94)
        Me.TxtPDiskon.MaxLength = 2
        Me.TxtPDiskon.Name = "TxtPDiskon"
        Me.TxtPDiskon.Size = New System.Drawing.Size(40, 23)
        Me.TxtPDiskon.TabIndex = 7
        Me.TxtPDiskon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Diskon"
        '
        'TxtNilai
        '
        Me.TxtNilai.Location = New System.Drawing.Point(97, 69)
        Me.TxtNilai.Name = "TxtNilai"
        Me.TxtNilai.ReadOnly = True
        Me.TxtNilai.Size = New System.Drawing.Size(118, 23)
        Me.TxtNilai.TabIndex = 6
        Me.TxtNilai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Nilai Faktur"
        '
        'TxtSupplier
        '
        Me.TxtSupplier.Location = New System.Drawing.Point(97, 44)
        Me.TxtSupplier.Name = "TxtSupplier"
        Me.TxtSupplier.ReadOnly = True
        Me.TxtSupplier.Size = New System.Drawing.Size(385, 23)
        Me.TxtSupplier.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Supplier"
        '
        'TglFaktur
        '
        Me.TglFaktur.Enabled = False
        Me.TglFaktur.Location = New System.Drawing.Point(333, 19)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 23)
        Me.TglFaktur.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(234, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Tanggal Faktur"
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(97, 19)
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.Size = New System.Drawing.Size(118, 23)
        Me.TxtNoFaktur.TabIndex = 3
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "No Faktur"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtTBayar)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.LPembayaran)
        Me.GroupBox2.Controls.Add(Me.TxtKet)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.TxtJumlah)
        Me.GroupBox2.Controls.Add(Me.CmbCB)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.TglBayar)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 384)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 191)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Pembayaran"
        '
        'TxtTBayar
        '
        Me.TxtTBayar.Location = New System.Drawing.Point(461, 165)
        Me.TxtTBayar.Name = "TxtTBayar"
        Me.TxtTBayar.ReadOnly = True
        Me.TxtTBayar.Size = New System.Drawing.Size(143, 23)
        Me.TxtTBayar.TabIndex = 27
        Me.TxtTBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(345, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Total Pembayaran"
        '
        'LPembayaran
        '
        Me.LPembayaran.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13})
        Me.LPembayaran.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPembayaran.FullRowSelect = True
        Me.LPembayaran.GridLines = True
        Me.LPembayaran.Location = New System.Drawing.Point(5, 69)
        Me.LPembayaran.Name = "LPembayaran"
        Me.LPembayaran.Size = New System.Drawing.Size(599, 94)
        Me.LPembayaran.TabIndex = 15
        Me.LPembayaran.UseCompatibleStateImageBehavior = False
        Me.LPembayaran.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Cara Bayar"
        Me.ColumnHeader10.Width = 177
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Tanggal"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Jumlah"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Keterangan"
        Me.ColumnHeader13.Width = 269
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(254, 44)
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(337, 23)
        Me.TxtKet.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(118, 16)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Jumlah/Keterangan"
        '
        'TxtJumlah
        '
        Me.TxtJumlah.Location = New System.Drawing.Point(134, 44)
        Me.TxtJumlah.MaxLength = 10
        Me.TxtJumlah.Name = "TxtJumlah"
        Me.TxtJumlah.Size = New System.Drawing.Size(118, 23)
        Me.TxtJumlah.TabIndex = 7
        Me.TxtJumlah.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbCB
        '
        Me.CmbCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCB.FormattingEnabled = True
        Me.CmbCB.Location = New System.Drawing.Point(134, 18)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(251, 24)
        Me.CmbCB.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(122, 16)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Cara Bayar/Tanggal"
        '
        'TglBayar
        '
        Me.TglBayar.Location = New System.Drawing.Point(388, 18)
        Me.TglBayar.Name = "TglBayar"
        Me.TglBayar.Size = New System.Drawing.Size(203, 23)
        Me.TglBayar.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnCetak)
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(630, 58)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(156, 183)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(9, 78)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(139, 32)
        Me.BtnCetak.TabIndex = 11
        Me.BtnCetak.Text = "&Cetak Ulang"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(9, 140)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(139, 32)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(9, 109)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(139, 32)
        Me.BtnRefresh.TabIndex = 12
        Me.BtnRefresh.Text = "&Bersihkan Form"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(9, 47)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(139, 32)
        Me.BtnHapus.TabIndex = 10
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(9, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(139, 32)
        Me.BtnSimpan.TabIndex = 9
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'LHutang
        '
        Me.LHutang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader19})
        Me.LHutang.FullRowSelect = True
        Me.LHutang.GridLines = True
        Me.LHutang.Location = New System.Drawing.Point(3, 19)
        Me.LHutang.Name = "LHutang"
        Me.LHutang.Size = New System.Drawing.Size(599, 228)
        Me.LHutang.TabIndex = 7
        Me.LHutang.UseCompatibleStateImageBehavior = False
        Me.LHutang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "No Faktur"
        Me.ColumnHeader14.Width = 112
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Tanggal"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 97
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Supplier"
        Me.ColumnHeader16.Width = 200
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Nilai Faktur"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 95
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "PPN"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 58
        '
        'GHutang
        '
        Me.GHutang.Controls.Add(Me.TxtValue)
        Me.GHutang.Controls.Add(Me.CmbKolom)
        Me.GHutang.Controls.Add(Me.Label15)
        Me.GHutang.Controls.Add(Me.BtnTutup)
        Me.GHutang.Controls.Add(Me.LHutang)
        Me.GHutang.Location = New System.Drawing.Point(630, 290)
        Me.GHutang.Name = "GHutang"
        Me.GHutang.Size = New System.Drawing.Size(607, 280)
        Me.GHutang.TabIndex = 8
        Me.GHutang.TabStop = False
        Me.GHutang.Text = "Daftar Hutang / Retur"
        '
        'TxtValue
        '
        Me.TxtValue.Location = New System.Drawing.Point(178, 250)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(140, 23)
        Me.TxtValue.TabIndex = 14
        '
        'CmbKolom
        '
        Me.CmbKolom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKolom.FormattingEnabled = True
        Me.CmbKolom.Location = New System.Drawing.Point(53, 250)
        Me.CmbKolom.Name = "CmbKolom"
        Me.CmbKolom.Size = New System.Drawing.Size(123, 24)
        Me.CmbKolom.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 254)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 16)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Kolom"
        '
        'BtnTutup
        '
        Me.BtnTutup.Location = New System.Drawing.Point(528, 250)
        Me.BtnTutup.Name = "BtnTutup"
        Me.BtnTutup.Size = New System.Drawing.Size(75, 26)
        Me.BtnTutup.TabIndex = 8
        Me.BtnTutup.Text = "&Tutup"
        Me.BtnTutup.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 16)
        Me.Label17.TabIndex = 105
        Me.Label17.Text = "Keterangan"
        '
        'TxtKeterangan
        '
        Me.TxtKeterangan.Location = New System.Drawing.Point(96, 29)
        Me.TxtKeterangan.MaxLength = 50
        Me.TxtKeterangan.Name = "TxtKeterangan"
        Me.TxtKeterangan.Size = New System.Drawing.Size(450, 23)
        Me.TxtKeterangan.TabIndex = 1
        '
        'TxtKodePP
        '
        Me.TxtKodePP.Location = New System.Drawing.Point(615, 29)
        Me.TxtKodePP.MaxLength = 10
        Me.TxtKodePP.Name = "TxtKodePP"
        Me.TxtKodePP.Size = New System.Drawing.Size(143, 23)
        Me.TxtKodePP.TabIndex = 2
        Me.TxtKodePP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(554, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(54, 16)
        Me.Label18.TabIndex = 106
        Me.Label18.Text = "Kode PP"
        '
        'Pelunasan_Pembelian
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 581)
        Me.Controls.Add(Me.TxtKodePP)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TxtKeterangan)
        Me.Controls.Add(Me.GHutang)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TxtNoVal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglVal)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Pelunasan_Pembelian"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Pelunasan Pembelian **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GHutang.ResumeLayout(False)
        Me.GHutang.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
