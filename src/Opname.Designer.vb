Partial Class Opname
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.TglOpname = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtKdOp = New System.Windows.Forms.TextBox
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtScan = New System.Windows.Forms.TextBox
        Me.L1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbUrut = New System.Windows.Forms.ComboBox
        Me.TxtBerapa = New System.Windows.Forms.TextBox
        Me.RBHalf = New System.Windows.Forms.RadioButton
        Me.RBAll = New System.Windows.Forms.RadioButton
        Me.BtnCRekap = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.TxtJlh = New System.Windows.Forms.TextBox
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.BtnCDetail = New System.Windows.Forms.Button
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.ChkCari = New System.Windows.Forms.CheckBox
        Me.TxtKdBrg = New System.Windows.Forms.TextBox
        Me.BtnCBanding = New System.Windows.Forms.Button
        Me.MyTab = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LblPBar = New System.Windows.Forms.Label
        Me.PBar = New System.Windows.Forms.ProgressBar
        Me.BtnCBandingS = New System.Windows.Forms.Button
        Me.LvMerk = New System.Windows.Forms.ListView
        Me.ChkAll = New System.Windows.Forms.CheckBox
        Me.CmbJenis = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmbSO = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.MyTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tanggal"
        '
        'TglOpname
        '
        Me.TglOpname.Location = New System.Drawing.Point(113, 9)
        Me.TglOpname.Name = "TglOpname"
        Me.TglOpname.Size = New System.Drawing.Size(200, 23)
        Me.TglOpname.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kode Opname"
        '
        'TxtKdOp
        '
        Me.TxtKdOp.Location = New System.Drawing.Point(113, 34)
        Me.TxtKdOp.MaxLength = 10
        Me.TxtKdOp.Name = "TxtKdOp"
        Me.TxtKdOp.Size = New System.Drawing.Size(121, 23)
        Me.TxtKdOp.TabIndex = 2
        Me.TxtKdOp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(113, 59)
        Me.TxtKet.MaxLength = 60
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(411, 23)
        Me.TxtKet.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Keterangan"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Scan QR Code"
        '
        'TxtScan
        '
        Me.TxtScan.Location = New System.Drawing.Point(113, 91)
        Me.TxtScan.MaxLength = 10
        Me.TxtScan.Name = "TxtScan"
        Me.TxtScan.Size = New System.Drawing.Size(121, 23)
        Me.TxtScan.TabIndex = 4
        Me.TxtScan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'L1
        '
        Me.L1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.L1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L1.FullRowSelect = True
        Me.L1.GridLines = True
        Me.L1.Location = New System.Drawing.Point(13, 117)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(1001, 368)
        Me.L1.TabIndex = 8
        Me.L1.UseCompatibleStateImageBehavior = False
        Me.L1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "SO"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Jenis"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 87
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Merk"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 116
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kategori"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 77
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kode Barang"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 159
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kd Modal"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 75
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Supplier"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 67
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "No Urut"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Jlh"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 31
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Harga Beli"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Harga Jual"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Total"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 85
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Tgl Jam Scan"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 150
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "User ID"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 80
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HapusToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(109, 26)
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.HapusToolStripMenuItem.Text = "&Hapus"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.CmbUrut)
        Me.GroupBox1.Controls.Add(Me.TxtBerapa)
        Me.GroupBox1.Controls.Add(Me.RBHalf)
        Me.GroupBox1.Controls.Add(Me.RBAll)
        Me.GroupBox1.Location = New System.Drawing.Point(656, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 80)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter Tampilan Data"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(216, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Urutan"
        '
        'CmbUrut
        '
        Me.CmbUrut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUrut.FormattingEnabled = True
        Me.CmbUrut.Location = New System.Drawing.Point(268, 42)
        Me.CmbUrut.Name = "CmbUrut"
        Me.CmbUrut.Size = New System.Drawing.Size(73, 24)
        Me.CmbUrut.TabIndex = 9
        '
        'TxtBerapa
        '
        Me.TxtBerapa.Location = New System.Drawing.Point(161, 43)
        Me.TxtBerapa.Name = "TxtBerapa"
        Me.TxtBerapa.Size = New System.Drawing.Size(49, 23)
        Me.TxtBerapa.TabIndex = 8
        Me.TxtBerapa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RBHalf
        '
        Me.RBHalf.AutoSize = True
        Me.RBHalf.Location = New System.Drawing.Point(15, 44)
        Me.RBHalf.Name = "RBHalf"
        Me.RBHalf.Size = New System.Drawing.Size(140, 20)
        Me.RBHalf.TabIndex = 7
        Me.RBHalf.TabStop = True
        Me.RBHalf.Text = "Tampilkan sebagian"
        Me.RBHalf.UseVisualStyleBackColor = True
        '
        'RBAll
        '
        Me.RBAll.AutoSize = True
        Me.RBAll.Location = New System.Drawing.Point(15, 20)
        Me.RBAll.Name = "RBAll"
        Me.RBAll.Size = New System.Drawing.Size(160, 20)
        Me.RBAll.TabIndex = 6
        Me.RBAll.TabStop = True
        Me.RBAll.Text = "Tampilkan seluruh data"
        Me.RBAll.UseVisualStyleBackColor = True
        '
        'BtnCRekap
        '
        Me.BtnCRekap.Location = New System.Drawing.Point(72, 385)
        Me.BtnCRekap.Name = "BtnCRekap"
        Me.BtnCRekap.Size = New System.Drawing.Size(92, 25)
        Me.BtnCRekap.TabIndex = 105
        Me.BtnCRekap.Text = "Cetak &Rekap"
        Me.BtnCRekap.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(551, 89)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(102, 25)
        Me.BtnRefresh.TabIndex = 5
        Me.BtnRefresh.Text = "&Refresh Form"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'TxtJlh
        '
        Me.TxtJlh.Location = New System.Drawing.Point(685, 487)
        Me.TxtJlh.Name = "TxtJlh"
        Me.TxtJlh.ReadOnly = True
        Me.TxtJlh.Size = New System.Drawing.Size(64, 23)
        Me.TxtJlh.TabIndex = 11
        Me.TxtJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotal
        '
        Me.TxtTotal.Location = New System.Drawing.Point(875, 487)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(119, 23)
        Me.TxtTotal.TabIndex = 12
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnCDetail
        '
        Me.BtnCDetail.Location = New System.Drawing.Point(163, 385)
        Me.BtnCDetail.Name = "BtnCDetail"
        Me.BtnCDetail.Size = New System.Drawing.Size(92, 25)
        Me.BtnCDetail.TabIndex = 106
        Me.BtnCDetail.Text = "Cetak &Detail"
        Me.BtnCDetail.UseVisualStyleBackColor = True
        '
        'Tgl1
        '
        Me.Tgl1.Location = New System.Drawing.Point(73, 361)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(200, 23)
        Me.Tgl1.TabIndex = 103
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 364)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Tanggal"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(277, 364)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "s/d"
        '
        'Tgl2
        '
        Me.Tgl2.Location = New System.Drawing.Point(306, 361)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(200, 23)
        Me.Tgl2.TabIndex = 104
        '
        'ChkCari
        '
        Me.ChkCari.AutoSize = True
        Me.ChkCari.Location = New System.Drawing.Point(240, 36)
        Me.ChkCari.Name = "ChkCari"
        Me.ChkCari.Size = New System.Drawing.Size(125, 20)
        Me.ChkCari.TabIndex = 18
        Me.ChkCari.Text = "Cari kode barang"
        Me.ChkCari.UseVisualStyleBackColor = True
        '
        'TxtKdBrg
        '
        Me.TxtKdBrg.Location = New System.Drawing.Point(369, 34)
        Me.TxtKdBrg.Name = "TxtKdBrg"
        Me.TxtKdBrg.Size = New System.Drawing.Size(155, 23)
        Me.TxtKdBrg.TabIndex = 19
        '
        'BtnCBanding
        '
        Me.BtnCBanding.Location = New System.Drawing.Point(254, 385)
        Me.BtnCBanding.Name = "BtnCBanding"
        Me.BtnCBanding.Size = New System.Drawing.Size(126, 25)
        Me.BtnCBanding.TabIndex = 107
        Me.BtnCBanding.Text = "Cetak &Pembanding"
        Me.BtnCBanding.UseVisualStyleBackColor = True
        '
        'MyTab
        '
        Me.MyTab.Controls.Add(Me.TabPage1)
        Me.MyTab.Controls.Add(Me.TabPage2)
        Me.MyTab.Location = New System.Drawing.Point(11, 9)
        Me.MyTab.Name = "MyTab"
        Me.MyTab.SelectedIndex = 0
        Me.MyTab.Size = New System.Drawing.Size(1034, 542)
        Me.MyTab.TabIndex = 21
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PBar1)
        Me.TabPage1.Controls.Add(Me.BtnCetak)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TglOpname)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TxtKdBrg)
        Me.TabPage1.Controls.Add(Me.TxtKdOp)
        Me.TabPage1.Controls.Add(Me.ChkCari)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.TxtKet)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.TxtScan)
        Me.TabPage1.Controls.Add(Me.L1)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.TxtTotal)
        Me.TabPage1.Controls.Add(Me.BtnRefresh)
        Me.TabPage1.Controls.Add(Me.TxtJlh)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1026, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Opname"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(13, 487)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(666, 23)
        Me.PBar1.TabIndex = 111
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(526, 33)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(60, 25)
        Me.BtnCetak.TabIndex = 108
        Me.BtnCetak.Text = "Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LblPBar)
        Me.TabPage2.Controls.Add(Me.PBar)
        Me.TabPage2.Controls.Add(Me.BtnCBandingS)
        Me.TabPage2.Controls.Add(Me.LvMerk)
        Me.TabPage2.Controls.Add(Me.ChkAll)
        Me.TabPage2.Controls.Add(Me.CmbJenis)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.CmbSO)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.BtnCBanding)
        Me.TabPage2.Controls.Add(Me.BtnCRekap)
        Me.TabPage2.Controls.Add(Me.BtnCDetail)
        Me.TabPage2.Controls.Add(Me.Tgl2)
        Me.TabPage2.Controls.Add(Me.Tgl1)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1026, 513)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Laporan Opname"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LblPBar
        '
        Me.LblPBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPBar.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPBar.Location = New System.Drawing.Point(19, 438)
        Me.LblPBar.Name = "LblPBar"
        Me.LblPBar.Size = New System.Drawing.Size(549, 45)
        Me.LblPBar.TabIndex = 111
        Me.LblPBar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PBar
        '
        Me.PBar.Location = New System.Drawing.Point(19, 413)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(549, 23)
        Me.PBar.TabIndex = 110
        '
        'BtnCBandingS
        '
        Me.BtnCBandingS.Location = New System.Drawing.Point(379, 385)
        Me.BtnCBandingS.Name = "BtnCBandingS"
        Me.BtnCBandingS.Size = New System.Drawing.Size(189, 25)
        Me.BtnCBandingS.TabIndex = 108
        Me.BtnCBandingS.Text = "Cetak &Pembanding Selisih"
        Me.BtnCBandingS.UseVisualStyleBackColor = True
        '
        'LvMerk
        '
        Me.LvMerk.CheckBoxes = True
        Me.LvMerk.FullRowSelect = True
        Me.LvMerk.GridLines = True
        Me.LvMerk.Location = New System.Drawing.Point(19, 67)
        Me.LvMerk.Name = "LvMerk"
        Me.LvMerk.Size = New System.Drawing.Size(549, 269)
        Me.LvMerk.TabIndex = 102
        Me.LvMerk.UseCompatibleStateImageBehavior = False
        Me.LvMerk.View = System.Windows.Forms.View.List
        '
        'ChkAll
        '
        Me.ChkAll.AutoSize = True
        Me.ChkAll.Location = New System.Drawing.Point(19, 335)
        Me.ChkAll.Name = "ChkAll"
        Me.ChkAll.Size = New System.Drawing.Size(79, 20)
        Me.ChkAll.TabIndex = 108
        Me.ChkAll.Text = "Check All"
        Me.ChkAll.UseVisualStyleBackColor = True
        '
        'CmbJenis
        '
        Me.CmbJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenis.FormattingEnabled = True
        Me.CmbJenis.Location = New System.Drawing.Point(135, 40)
        Me.CmbJenis.Name = "CmbJenis"
        Me.CmbJenis.Size = New System.Drawing.Size(121, 24)
        Me.CmbJenis.TabIndex = 101
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Kode Jenis"
        '
        'CmbSO
        '
        Me.CmbSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSO.FormattingEnabled = True
        Me.CmbSO.Location = New System.Drawing.Point(135, 13)
        Me.CmbSO.Name = "CmbSO"
        Me.CmbSO.Size = New System.Drawing.Size(121, 24)
        Me.CmbSO.TabIndex = 100
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Kode Stock Owner"
        '
        'Opname
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1052, 562)
        Me.Controls.Add(Me.MyTab)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Opname"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Opname Stock **"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MyTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
