<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_Display_New
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.LvJam = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader53 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TxtSTBarang = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LJual = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TxtSTJasa = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LJasa = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Preview = New System.Windows.Forms.PictureBox()
        Me.LvFoto = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.LCB = New System.Windows.Forms.ListView()
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.LvKlaim = New System.Windows.Forms.ListView()
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader44 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader45 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.LvJasa = New System.Windows.Forms.ListView()
        Me.ColumnHeader41 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader40 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LvBarang = New System.Windows.Forms.ListView()
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.LvBatal = New System.Windows.Forms.ListView()
        Me.ColumnHeader54 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader55 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader56 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader57 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader58 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader59 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader60 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader61 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LService = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader46 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader47 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader48 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader49 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader52 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CetakUlangFakturDPServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CetakUlangFakturPelunasanServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CetakSuratPernyataanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KartuGaransiBateraiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CetakUlangPemakaianAlatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CetakUlangTandaTerimaBarangServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CmbSO = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbTgl = New System.Windows.Forms.ComboBox()
        Me.BtnCari = New System.Windows.Forms.Button()
        Me.TxtValue = New System.Windows.Forms.TextBox()
        Me.CmbParam = New System.Windows.Forms.ComboBox()
        Me.ChkParam = New System.Windows.Forms.CheckBox()
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker()
        Me.ChkTgl = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Location = New System.Drawing.Point(12, 283)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(941, 268)
        Me.TabControl1.TabIndex = 1024
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.LvJam)
        Me.TabPage7.Location = New System.Drawing.Point(4, 23)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(933, 241)
        Me.TabPage7.TabIndex = 7
        Me.TabPage7.Text = "Identitas Jam"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'LvJam
        '
        Me.LvJam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader27, Me.ColumnHeader53})
        Me.LvJam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvJam.FullRowSelect = True
        Me.LvJam.GridLines = True
        Me.LvJam.Location = New System.Drawing.Point(4, 3)
        Me.LvJam.Name = "LvJam"
        Me.LvJam.Size = New System.Drawing.Size(926, 235)
        Me.LvJam.TabIndex = 20
        Me.LvJam.UseCompatibleStateImageBehavior = False
        Me.LvJam.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.DisplayIndex = 2
        Me.ColumnHeader2.Text = "Kode Jenis"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.DisplayIndex = 3
        Me.ColumnHeader16.Text = "Kode Merk"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader16.Width = 120
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.DisplayIndex = 4
        Me.ColumnHeader17.Text = "Kode Barang"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 150
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.DisplayIndex = 5
        Me.ColumnHeader18.Text = "Warna Dial"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.DisplayIndex = 6
        Me.ColumnHeader20.Text = "Jenis Tali"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.DisplayIndex = 7
        Me.ColumnHeader21.Text = "Warna Tali"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 80
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.DisplayIndex = 8
        Me.ColumnHeader22.Text = "Kondisi"
        Me.ColumnHeader22.Width = 300
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.DisplayIndex = 9
        Me.ColumnHeader23.Text = "Permintaan"
        Me.ColumnHeader23.Width = 300
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.DisplayIndex = 0
        Me.ColumnHeader27.Text = "Tgl Selesai"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 80
        '
        'ColumnHeader53
        '
        Me.ColumnHeader53.DisplayIndex = 1
        Me.ColumnHeader53.Text = "Tgl Ambil"
        Me.ColumnHeader53.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader53.Width = 80
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TxtSTBarang)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.LJual)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(933, 241)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Barang Service"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TxtSTBarang
        '
        Me.TxtSTBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTBarang.Location = New System.Drawing.Point(783, 215)
        Me.TxtSTBarang.MaxLength = 15
        Me.TxtSTBarang.Name = "TxtSTBarang"
        Me.TxtSTBarang.ReadOnly = True
        Me.TxtSTBarang.Size = New System.Drawing.Size(113, 23)
        Me.TxtSTBarang.TabIndex = 1028
        Me.TxtSTBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(714, 219)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 16)
        Me.Label28.TabIndex = 1027
        Me.Label28.Text = "Sub Total"
        '
        'LJual
        '
        Me.LJual.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader28, Me.ColumnHeader12, Me.ColumnHeader43})
        Me.LJual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJual.FullRowSelect = True
        Me.LJual.GridLines = True
        Me.LJual.Location = New System.Drawing.Point(6, 5)
        Me.LJual.Name = "LJual"
        Me.LJual.Size = New System.Drawing.Size(921, 208)
        Me.LJual.TabIndex = 1016
        Me.LJual.UseCompatibleStateImageBehavior = False
        Me.LJual.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Barang"
        Me.ColumnHeader8.Width = 400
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
        Me.ColumnHeader10.Width = 87
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Jlh"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 50
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Diskon"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Total"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 128
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "Urut"
        Me.ColumnHeader43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader43.Width = 80
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TxtSTJasa)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.LJasa)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(933, 241)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Jasa Service"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TxtSTJasa
        '
        Me.TxtSTJasa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTJasa.Location = New System.Drawing.Point(808, 215)
        Me.TxtSTJasa.MaxLength = 15
        Me.TxtSTJasa.Name = "TxtSTJasa"
        Me.TxtSTJasa.ReadOnly = True
        Me.TxtSTJasa.Size = New System.Drawing.Size(97, 23)
        Me.TxtSTJasa.TabIndex = 1026
        Me.TxtSTJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(739, 218)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(63, 16)
        Me.Label21.TabIndex = 1025
        Me.Label21.Text = "Sub Total"
        '
        'LJasa
        '
        Me.LJasa.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader19, Me.ColumnHeader7})
        Me.LJasa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJasa.FullRowSelect = True
        Me.LJasa.GridLines = True
        Me.LJasa.Location = New System.Drawing.Point(6, 5)
        Me.LJasa.Name = "LJasa"
        Me.LJasa.Size = New System.Drawing.Size(923, 208)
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
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Preview)
        Me.TabPage2.Controls.Add(Me.LvFoto)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(933, 241)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Foto Item Perbaikan"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Preview
        '
        Me.Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Preview.Location = New System.Drawing.Point(6, 6)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(337, 228)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Preview.TabIndex = 1032
        Me.Preview.TabStop = False
        '
        'LvFoto
        '
        Me.LvFoto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LvFoto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvFoto.FullRowSelect = True
        Me.LvFoto.GridLines = True
        Me.LvFoto.Location = New System.Drawing.Point(345, 6)
        Me.LvFoto.Name = "LvFoto"
        Me.LvFoto.Size = New System.Drawing.Size(151, 228)
        Me.LvFoto.TabIndex = 1029
        Me.LvFoto.UseCompatibleStateImageBehavior = False
        Me.LvFoto.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nomor Foto"
        Me.ColumnHeader1.Width = 120
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.TxtTotal)
        Me.TabPage1.Controls.Add(Me.LCB)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(933, 241)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Pembayaran"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(301, 220)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 14)
        Me.Label40.TabIndex = 1040
        Me.Label40.Text = "Total"
        '
        'TxtTotal
        '
        Me.TxtTotal.Location = New System.Drawing.Point(342, 216)
        Me.TxtTotal.MaxLength = 30
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(127, 22)
        Me.TxtTotal.TabIndex = 1039
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LCB
        '
        Me.LCB.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader29, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader50, Me.ColumnHeader51})
        Me.LCB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCB.FullRowSelect = True
        Me.LCB.GridLines = True
        Me.LCB.Location = New System.Drawing.Point(6, 6)
        Me.LCB.Name = "LCB"
        Me.LCB.Size = New System.Drawing.Size(712, 208)
        Me.LCB.TabIndex = 1013
        Me.LCB.UseCompatibleStateImageBehavior = False
        Me.LCB.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Cara Bayar"
        Me.ColumnHeader25.Width = 334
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
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.LvKlaim)
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(933, 241)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Klaim Garansi"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'LvKlaim
        '
        Me.LvKlaim.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader36, Me.ColumnHeader30, Me.ColumnHeader44, Me.ColumnHeader45})
        Me.LvKlaim.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvKlaim.FullRowSelect = True
        Me.LvKlaim.GridLines = True
        Me.LvKlaim.Location = New System.Drawing.Point(6, 5)
        Me.LvKlaim.Name = "LvKlaim"
        Me.LvKlaim.Size = New System.Drawing.Size(922, 231)
        Me.LvKlaim.TabIndex = 1019
        Me.LvKlaim.UseCompatibleStateImageBehavior = False
        Me.LvKlaim.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "No Klaim Garansi"
        Me.ColumnHeader36.Width = 120
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Tanggal"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 90
        '
        'ColumnHeader44
        '
        Me.ColumnHeader44.Text = "Kondisi Klaim"
        Me.ColumnHeader44.Width = 400
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "Permintaan Klaim"
        Me.ColumnHeader45.Width = 400
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.LvJasa)
        Me.TabPage6.Controls.Add(Me.LvBarang)
        Me.TabPage6.Location = New System.Drawing.Point(4, 23)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(933, 241)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Klaim Barang & Jasa"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'LvJasa
        '
        Me.LvJasa.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader41, Me.ColumnHeader37, Me.ColumnHeader39, Me.ColumnHeader40})
        Me.LvJasa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvJasa.FullRowSelect = True
        Me.LvJasa.GridLines = True
        Me.LvJasa.Location = New System.Drawing.Point(4, 118)
        Me.LvJasa.Name = "LvJasa"
        Me.LvJasa.Size = New System.Drawing.Size(722, 115)
        Me.LvJasa.TabIndex = 1028
        Me.LvJasa.UseCompatibleStateImageBehavior = False
        Me.LvJasa.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader41
        '
        Me.ColumnHeader41.Text = "No Klaim Garansi"
        Me.ColumnHeader41.Width = 140
        '
        'ColumnHeader37
        '
        Me.ColumnHeader37.Text = "Kode Jasa Service"
        Me.ColumnHeader37.Width = 310
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Kode Jenis"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader39.Width = 197
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "Jlh"
        Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader40.Width = 45
        '
        'LvBarang
        '
        Me.LvBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34})
        Me.LvBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvBarang.FullRowSelect = True
        Me.LvBarang.GridLines = True
        Me.LvBarang.Location = New System.Drawing.Point(4, 5)
        Me.LvBarang.Name = "LvBarang"
        Me.LvBarang.Size = New System.Drawing.Size(722, 109)
        Me.LvBarang.TabIndex = 1027
        Me.LvBarang.UseCompatibleStateImageBehavior = False
        Me.LvBarang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "No Klaim Garansi"
        Me.ColumnHeader31.Width = 140
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Barang"
        Me.ColumnHeader32.Width = 365
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Kode Barang"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader33.Width = 141
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Jlh"
        Me.ColumnHeader34.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader34.Width = 44
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.LvBatal)
        Me.TabPage8.Location = New System.Drawing.Point(4, 23)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(933, 241)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "Pembatalan"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'LvBatal
        '
        Me.LvBatal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader54, Me.ColumnHeader55, Me.ColumnHeader56, Me.ColumnHeader57, Me.ColumnHeader58, Me.ColumnHeader59, Me.ColumnHeader60, Me.ColumnHeader61})
        Me.LvBatal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvBatal.FullRowSelect = True
        Me.LvBatal.GridLines = True
        Me.LvBatal.Location = New System.Drawing.Point(6, 6)
        Me.LvBatal.Name = "LvBatal"
        Me.LvBatal.Size = New System.Drawing.Size(921, 229)
        Me.LvBatal.TabIndex = 1014
        Me.LvBatal.UseCompatibleStateImageBehavior = False
        Me.LvBatal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader54
        '
        Me.ColumnHeader54.Text = "Kode Transaksi"
        Me.ColumnHeader54.Width = 120
        '
        'ColumnHeader55
        '
        Me.ColumnHeader55.Text = "Tanggal"
        Me.ColumnHeader55.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader55.Width = 80
        '
        'ColumnHeader56
        '
        Me.ColumnHeader56.Text = "Keterangan"
        Me.ColumnHeader56.Width = 200
        '
        'ColumnHeader57
        '
        Me.ColumnHeader57.Text = "Rek.Tujuan"
        Me.ColumnHeader57.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader57.Width = 140
        '
        'ColumnHeader58
        '
        Me.ColumnHeader58.Text = "Jumlah"
        Me.ColumnHeader58.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader59
        '
        Me.ColumnHeader59.Text = "Approval"
        Me.ColumnHeader59.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader60
        '
        Me.ColumnHeader60.Text = "No.Ref"
        Me.ColumnHeader60.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader60.Width = 120
        '
        'ColumnHeader61
        '
        Me.ColumnHeader61.Text = "Kode Voucher"
        Me.ColumnHeader61.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader61.Width = 110
        '
        'LService
        '
        Me.LService.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader24, Me.ColumnHeader42, Me.ColumnHeader46, Me.ColumnHeader47, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader52, Me.ColumnHeader26})
        Me.LService.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LService.FullRowSelect = True
        Me.LService.GridLines = True
        Me.LService.Location = New System.Drawing.Point(3, 17)
        Me.LService.Name = "LService"
        Me.LService.Size = New System.Drawing.Size(935, 201)
        Me.LService.TabIndex = 1
        Me.LService.UseCompatibleStateImageBehavior = False
        Me.LService.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "No Faktur"
        Me.ColumnHeader13.Width = 90
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Tanggal"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 75
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Customer"
        Me.ColumnHeader15.Width = 200
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Kode Teknisi"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 150
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Keterangan"
        Me.ColumnHeader42.Width = 300
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "Grand Total"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader46.Width = 80
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "DP"
        Me.ColumnHeader47.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader47.Width = 80
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "User ID"
        Me.ColumnHeader48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader49
        '
        Me.ColumnHeader49.Text = "Jenis Service"
        Me.ColumnHeader49.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader49.Width = 100
        '
        'ColumnHeader52
        '
        Me.ColumnHeader52.Text = "Step"
        Me.ColumnHeader52.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Nota Hilang"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader26.Width = 70
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CetakUlangFakturDPServiceToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripSeparator1, Me.CetakUlangFakturPelunasanServiceToolStripMenuItem, Me.ToolStripMenuItem5, Me.CetakSuratPernyataanToolStripMenuItem, Me.KartuGaransiBateraiToolStripMenuItem, Me.CetakUlangPemakaianAlatToolStripMenuItem, Me.CetakUlangTandaTerimaBarangServiceToolStripMenuItem, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem9, Me.ToolStripMenuItem8, Me.ToolStripMenuItem4, Me.SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem, Me.BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(377, 352)
        '
        'CetakUlangFakturDPServiceToolStripMenuItem
        '
        Me.CetakUlangFakturDPServiceToolStripMenuItem.Name = "CetakUlangFakturDPServiceToolStripMenuItem"
        Me.CetakUlangFakturDPServiceToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CetakUlangFakturDPServiceToolStripMenuItem.Text = "Cetak Ulang Kwitansi &DP Service (Customer Copy)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem1.Text = "Cetak Ulang &Kwitansi Pelunasan Service (Customer Copy)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem2.Text = "Cetak Ulang Kwitansi DP Service (&Merchant Copy)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem3.Text = "Cetak Ulang Kwitansi Pelunasan Service (Merchant &Copy)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(373, 6)
        '
        'CetakUlangFakturPelunasanServiceToolStripMenuItem
        '
        Me.CetakUlangFakturPelunasanServiceToolStripMenuItem.Name = "CetakUlangFakturPelunasanServiceToolStripMenuItem"
        Me.CetakUlangFakturPelunasanServiceToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CetakUlangFakturPelunasanServiceToolStripMenuItem.Text = "Cetak Ulang &Nota Service"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem5.Text = "Cetak Ulang Pre Order Sparepart"
        '
        'CetakSuratPernyataanToolStripMenuItem
        '
        Me.CetakSuratPernyataanToolStripMenuItem.Name = "CetakSuratPernyataanToolStripMenuItem"
        Me.CetakSuratPernyataanToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CetakSuratPernyataanToolStripMenuItem.Text = "Cetak Ulang Surat &Pernyataan"
        '
        'KartuGaransiBateraiToolStripMenuItem
        '
        Me.KartuGaransiBateraiToolStripMenuItem.Name = "KartuGaransiBateraiToolStripMenuItem"
        Me.KartuGaransiBateraiToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.KartuGaransiBateraiToolStripMenuItem.Text = "Cetak Ulang Kartu &Garansi Baterai/Mesin"
        '
        'CetakUlangPemakaianAlatToolStripMenuItem
        '
        Me.CetakUlangPemakaianAlatToolStripMenuItem.Name = "CetakUlangPemakaianAlatToolStripMenuItem"
        Me.CetakUlangPemakaianAlatToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CetakUlangPemakaianAlatToolStripMenuItem.Text = "Cetak Ulang Bukti Pemakaian Sparepart"
        '
        'CetakUlangTandaTerimaBarangServiceToolStripMenuItem
        '
        Me.CetakUlangTandaTerimaBarangServiceToolStripMenuItem.Name = "CetakUlangTandaTerimaBarangServiceToolStripMenuItem"
        Me.CetakUlangTandaTerimaBarangServiceToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CetakUlangTandaTerimaBarangServiceToolStripMenuItem.Text = "Cetak Ulang &Tanda Terima Barang Service"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem6.Text = "Cetak Ulang Pembatalan Service"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(373, 6)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem9.Text = "Simpan Foto Tanda Terima Barang Konsumen (Pre Order)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(376, 22)
        Me.ToolStripMenuItem8.Text = "Cetak Tanda Terima Barang Konsumen (Pre Order)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(373, 6)
        '
        'SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem
        '
        Me.SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Name = "SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem"
        Me.SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Text = "&Simpan Surat Pernyataan Nota Hilang atau Diwakilkan"
        '
        'BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem
        '
        Me.BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Name = "BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem"
        Me.BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Text = "&Buka Surat Pernyataan Nota Hilang atau Diwakilkan"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CmbSO)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CmbTgl)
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
        Me.GroupBox2.Size = New System.Drawing.Size(941, 273)
        Me.GroupBox2.TabIndex = 1028
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Service"
        '
        'CmbSO
        '
        Me.CmbSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSO.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbSO.FormattingEnabled = True
        Me.CmbSO.Location = New System.Drawing.Point(77, 244)
        Me.CmbSO.Name = "CmbSO"
        Me.CmbSO.Size = New System.Drawing.Size(147, 22)
        Me.CmbSO.TabIndex = 1032
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 248)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 14)
        Me.Label1.TabIndex = 1031
        Me.Label1.Text = "Kode SO"
        '
        'CmbTgl
        '
        Me.CmbTgl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTgl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTgl.FormattingEnabled = True
        Me.CmbTgl.Location = New System.Drawing.Point(77, 220)
        Me.CmbTgl.Name = "CmbTgl"
        Me.CmbTgl.Size = New System.Drawing.Size(147, 22)
        Me.CmbTgl.TabIndex = 3
        '
        'BtnCari
        '
        Me.BtnCari.Location = New System.Drawing.Point(854, 219)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(85, 24)
        Me.BtnCari.TabIndex = 9
        Me.BtnCari.Text = "Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        '
        'TxtValue
        '
        Me.TxtValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtValue.Location = New System.Drawing.Point(755, 220)
        Me.TxtValue.MaxLength = 30
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(98, 22)
        Me.TxtValue.TabIndex = 8
        '
        'CmbParam
        '
        Me.CmbParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParam.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbParam.FormattingEnabled = True
        Me.CmbParam.Location = New System.Drawing.Point(649, 220)
        Me.CmbParam.Name = "CmbParam"
        Me.CmbParam.Size = New System.Drawing.Size(104, 22)
        Me.CmbParam.TabIndex = 7
        '
        'ChkParam
        '
        Me.ChkParam.AutoSize = True
        Me.ChkParam.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkParam.Location = New System.Drawing.Point(563, 222)
        Me.ChkParam.Name = "ChkParam"
        Me.ChkParam.Size = New System.Drawing.Size(82, 18)
        Me.ChkParam.TabIndex = 6
        Me.ChkParam.Text = "Parameter"
        Me.ChkParam.UseVisualStyleBackColor = True
        '
        'Tgl2
        '
        Me.Tgl2.CustomFormat = "dd MMMM yyyy"
        Me.Tgl2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tgl2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl2.Location = New System.Drawing.Point(408, 220)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(149, 22)
        Me.Tgl2.TabIndex = 5
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(380, 223)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(24, 14)
        Me.Label29.TabIndex = 1030
        Me.Label29.Text = "s/d"
        '
        'Tgl1
        '
        Me.Tgl1.CustomFormat = "dd MMMM yyyy"
        Me.Tgl1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(226, 220)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(149, 22)
        Me.Tgl1.TabIndex = 4
        '
        'ChkTgl
        '
        Me.ChkTgl.AutoSize = True
        Me.ChkTgl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTgl.Location = New System.Drawing.Point(6, 222)
        Me.ChkTgl.Name = "ChkTgl"
        Me.ChkTgl.Size = New System.Drawing.Size(69, 18)
        Me.ChkTgl.TabIndex = 2
        Me.ChkTgl.Text = "Tanggal"
        Me.ChkTgl.UseVisualStyleBackColor = True
        '
        'Service_Jam_Display_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(963, 561)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_Display_New"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Display Data Service Jam **"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader53 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader54 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader55 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader58 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader61 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CetakSuratPernyataanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KartuGaransiBateraiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CetakUlangPemakaianAlatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CetakUlangTandaTerimaBarangServiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
