<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Laba_Rugi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmbHPP = New System.Windows.Forms.ComboBox()
        Me.LvBiaya = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BtnBiaya = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbBiaya = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BtnHPP = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.LvPembelian = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BtnPembelian = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.LvPendapatan = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BtnPendapatan = New System.Windows.Forms.Button()
        Me.CmbPendapatan = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmbPembelian = New System.Windows.Forms.ComboBox()
        Me.LvBiayaLain = New System.Windows.Forms.ListView()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BtnBiayaLain = New System.Windows.Forms.Button()
        Me.LvBiayaPajak = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BtnBiayaPajak = New System.Windows.Forms.Button()
        Me.CmbBiayaPajak = New System.Windows.Forms.ComboBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.CmbBiayaLain = New System.Windows.Forms.ComboBox()
        Me.LvHPP = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RBRekap = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.BtnCetak = New System.Windows.Forms.Button()
        Me.RBDetail = New System.Windows.Forms.RadioButton()
        Me.CmbProyek = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbPenjualan = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BtnPenjualan = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LvPenjualan = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        'CmbHPP
        Me.CmbHPP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHPP.FormattingEnabled = True
        Me.CmbHPP.Location = New System.Drawing.Point(92, 9)
        Me.CmbHPP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbHPP.Name = "CmbHPP"
        Me.CmbHPP.Size = New System.Drawing.Size(289, 21)
        Me.CmbHPP.TabIndex = 8
        'LvBiaya
        Me.LvBiaya.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8})
        Me.LvBiaya.FullRowSelect = True
        Me.LvBiaya.GridLines = True
        Me.LvBiaya.Location = New System.Drawing.Point(6, 37)
        Me.LvBiaya.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvBiaya.Name = "LvBiaya"
        Me.LvBiaya.Size = New System.Drawing.Size(441, 211)
        Me.LvBiaya.TabIndex = 13
        Me.LvBiaya.UseCompatibleStateImageBehavior = False
        Me.LvBiaya.View = System.Windows.Forms.View.Details
        'ColumnHeader7
        Me.ColumnHeader7.Text = "Kode Account"
        Me.ColumnHeader7.Width = 120
        'ColumnHeader8
        Me.ColumnHeader8.Text = "Keterangan"
        Me.ColumnHeader8.Width = 300
        'BtnBiaya
        Me.BtnBiaya.Location = New System.Drawing.Point(384, 8)
        Me.BtnBiaya.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBiaya.Name = "BtnBiaya"
        Me.BtnBiaya.Size = New System.Drawing.Size(64, 23)
        Me.BtnBiaya.TabIndex = 12
        Me.BtnBiaya.Text = "Insert"
        Me.BtnBiaya.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(461, 32)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Laba Rugi"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'CmbBiaya
        Me.CmbBiaya.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBiaya.FormattingEnabled = True
        Me.CmbBiaya.Location = New System.Drawing.Point(92, 9)
        Me.CmbBiaya.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbBiaya.Name = "CmbBiaya"
        Me.CmbBiaya.Size = New System.Drawing.Size(289, 21)
        Me.CmbBiaya.TabIndex = 11
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Kode Account :"
        'BtnHPP
        Me.BtnHPP.Location = New System.Drawing.Point(384, 8)
        Me.BtnHPP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnHPP.Name = "BtnHPP"
        Me.BtnHPP.Size = New System.Drawing.Size(64, 23)
        Me.BtnHPP.TabIndex = 9
        Me.BtnHPP.Text = "Insert"
        Me.BtnHPP.UseVisualStyleBackColor = True
        'TabPage4
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.LvBiaya)
        Me.TabPage4.Controls.Add(Me.BtnBiaya)
        Me.TabPage4.Controls.Add(Me.CmbBiaya)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage4.Size = New System.Drawing.Size(453, 256)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Biaya"
        Me.TabPage4.UseVisualStyleBackColor = True
        'LvPembelian
        Me.LvPembelian.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.LvPembelian.FullRowSelect = True
        Me.LvPembelian.GridLines = True
        Me.LvPembelian.Location = New System.Drawing.Point(6, 37)
        Me.LvPembelian.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvPembelian.Name = "LvPembelian"
        Me.LvPembelian.Size = New System.Drawing.Size(441, 211)
        Me.LvPembelian.TabIndex = 7
        Me.LvPembelian.UseCompatibleStateImageBehavior = False
        Me.LvPembelian.View = System.Windows.Forms.View.Details
        'ColumnHeader3
        Me.ColumnHeader3.Text = "Kode Account"
        Me.ColumnHeader3.Width = 120
        'ColumnHeader4
        Me.ColumnHeader4.Text = "Keterangan"
        Me.ColumnHeader4.Width = 300
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Kode Account :"
        'BtnPembelian
        Me.BtnPembelian.Location = New System.Drawing.Point(384, 8)
        Me.BtnPembelian.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPembelian.Name = "BtnPembelian"
        Me.BtnPembelian.Size = New System.Drawing.Size(64, 23)
        Me.BtnPembelian.TabIndex = 6
        Me.BtnPembelian.Text = "Insert"
        Me.BtnPembelian.UseVisualStyleBackColor = True
        'TabPage5
        Me.TabPage5.BackColor = System.Drawing.Color.Transparent
        Me.TabPage5.Controls.Add(Me.LvPendapatan)
        Me.TabPage5.Controls.Add(Me.BtnPendapatan)
        Me.TabPage5.Controls.Add(Me.CmbPendapatan)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage5.Size = New System.Drawing.Size(453, 256)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Pendapatan"
        Me.TabPage5.UseVisualStyleBackColor = True
        'LvPendapatan
        Me.LvPendapatan.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10})
        Me.LvPendapatan.FullRowSelect = True
        Me.LvPendapatan.GridLines = True
        Me.LvPendapatan.Location = New System.Drawing.Point(6, 37)
        Me.LvPendapatan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvPendapatan.Name = "LvPendapatan"
        Me.LvPendapatan.Size = New System.Drawing.Size(441, 211)
        Me.LvPendapatan.TabIndex = 16
        Me.LvPendapatan.UseCompatibleStateImageBehavior = False
        Me.LvPendapatan.View = System.Windows.Forms.View.Details
        'ColumnHeader9
        Me.ColumnHeader9.Text = "Kode Account"
        Me.ColumnHeader9.Width = 120
        'ColumnHeader10
        Me.ColumnHeader10.Text = "Keterangan"
        Me.ColumnHeader10.Width = 300
        'BtnPendapatan
        Me.BtnPendapatan.Location = New System.Drawing.Point(384, 8)
        Me.BtnPendapatan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPendapatan.Name = "BtnPendapatan"
        Me.BtnPendapatan.Size = New System.Drawing.Size(64, 23)
        Me.BtnPendapatan.TabIndex = 15
        Me.BtnPendapatan.Text = "Insert"
        Me.BtnPendapatan.UseVisualStyleBackColor = True
        'CmbPendapatan
        Me.CmbPendapatan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPendapatan.FormattingEnabled = True
        Me.CmbPendapatan.Location = New System.Drawing.Point(92, 9)
        Me.CmbPendapatan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbPendapatan.Name = "CmbPendapatan"
        Me.CmbPendapatan.Size = New System.Drawing.Size(289, 21)
        Me.CmbPendapatan.TabIndex = 14
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Kode Account :"
        'CmbPembelian
        Me.CmbPembelian.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPembelian.FormattingEnabled = True
        Me.CmbPembelian.Location = New System.Drawing.Point(92, 9)
        Me.CmbPembelian.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbPembelian.Name = "CmbPembelian"
        Me.CmbPembelian.Size = New System.Drawing.Size(289, 21)
        Me.CmbPembelian.TabIndex = 5
        'LvBiayaLain
        Me.LvBiayaLain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12})
        Me.LvBiayaLain.FullRowSelect = True
        Me.LvBiayaLain.GridLines = True
        Me.LvBiayaLain.Location = New System.Drawing.Point(6, 37)
        Me.LvBiayaLain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvBiayaLain.Name = "LvBiayaLain"
        Me.LvBiayaLain.Size = New System.Drawing.Size(441, 211)
        Me.LvBiayaLain.TabIndex = 19
        Me.LvBiayaLain.UseCompatibleStateImageBehavior = False
        Me.LvBiayaLain.View = System.Windows.Forms.View.Details
        'ColumnHeader11
        Me.ColumnHeader11.Text = "Kode Account"
        Me.ColumnHeader11.Width = 120
        'ColumnHeader12
        Me.ColumnHeader12.Text = "Keterangan"
        Me.ColumnHeader12.Width = 300
        'BtnBiayaLain
        Me.BtnBiayaLain.Location = New System.Drawing.Point(384, 8)
        Me.BtnBiayaLain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBiayaLain.Name = "BtnBiayaLain"
        Me.BtnBiayaLain.Size = New System.Drawing.Size(64, 23)
        Me.BtnBiayaLain.TabIndex = 18
        Me.BtnBiayaLain.Text = "Insert"
        Me.BtnBiayaLain.UseVisualStyleBackColor = True
        'LvBiayaPajak
        Me.LvBiayaPajak.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14})
        Me.LvBiayaPajak.FullRowSelect = True
        Me.LvBiayaPajak.GridLines = True
        Me.LvBiayaPajak.Location = New System.Drawing.Point(6, 37)
        Me.LvBiayaPajak.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvBiayaPajak.Name = "LvBiayaPajak"
        Me.LvBiayaPajak.Size = New System.Drawing.Size(441, 211)
        Me.LvBiayaPajak.TabIndex = 23
        Me.LvBiayaPajak.UseCompatibleStateImageBehavior = False
        Me.LvBiayaPajak.View = System.Windows.Forms.View.Details
        'ColumnHeader13
        Me.ColumnHeader13.Text = "Kode Account"
        Me.ColumnHeader13.Width = 120
        'ColumnHeader14
        Me.ColumnHeader14.Text = "Keterangan"
        Me.ColumnHeader14.Width = 300
        'BtnBiayaPajak
        Me.BtnBiayaPajak.Location = New System.Drawing.Point(384, 8)
        Me.BtnBiayaPajak.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBiayaPajak.Name = "BtnBiayaPajak"
        Me.BtnBiayaPajak.Size = New System.Drawing.Size(64, 23)
        Me.BtnBiayaPajak.TabIndex = 22
        Me.BtnBiayaPajak.Text = "Insert"
        Me.BtnBiayaPajak.UseVisualStyleBackColor = True
        'CmbBiayaPajak
        Me.CmbBiayaPajak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBiayaPajak.FormattingEnabled = True
        Me.CmbBiayaPajak.Location = New System.Drawing.Point(92, 9)
        Me.CmbBiayaPajak.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbBiayaPajak.Name = "CmbBiayaPajak"
        Me.CmbBiayaPajak.Size = New System.Drawing.Size(289, 21)
        Me.CmbBiayaPajak.TabIndex = 21
        'TabPage7
        Me.TabPage7.BackColor = System.Drawing.Color.Transparent
        Me.TabPage7.Controls.Add(Me.LvBiayaPajak)
        Me.TabPage7.Controls.Add(Me.BtnBiayaPajak)
        Me.TabPage7.Controls.Add(Me.CmbBiayaPajak)
        Me.TabPage7.Controls.Add(Me.Label11)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage7.Size = New System.Drawing.Size(453, 256)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Biaya Pajak"
        Me.TabPage7.UseVisualStyleBackColor = True
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Kode Account :"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Kode Account :"
        'TabPage6
        Me.TabPage6.BackColor = System.Drawing.Color.Transparent
        Me.TabPage6.Controls.Add(Me.LvBiayaLain)
        Me.TabPage6.Controls.Add(Me.BtnBiayaLain)
        Me.TabPage6.Controls.Add(Me.CmbBiayaLain)
        Me.TabPage6.Controls.Add(Me.Label9)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage6.Size = New System.Drawing.Size(453, 256)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Biaya Lain"
        Me.TabPage6.UseVisualStyleBackColor = True
        'CmbBiayaLain
        Me.CmbBiayaLain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBiayaLain.FormattingEnabled = True
        Me.CmbBiayaLain.Location = New System.Drawing.Point(92, 9)
        Me.CmbBiayaLain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbBiayaLain.Name = "CmbBiayaLain"
        Me.CmbBiayaLain.Size = New System.Drawing.Size(289, 21)
        Me.CmbBiayaLain.TabIndex = 17
        'LvHPP
        Me.LvHPP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.LvHPP.FullRowSelect = True
        Me.LvHPP.GridLines = True
        Me.LvHPP.Location = New System.Drawing.Point(6, 37)
        Me.LvHPP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvHPP.Name = "LvHPP"
        Me.LvHPP.Size = New System.Drawing.Size(441, 211)
        Me.LvHPP.TabIndex = 10
        Me.LvHPP.UseCompatibleStateImageBehavior = False
        Me.LvHPP.View = System.Windows.Forms.View.Details
        'ColumnHeader5
        Me.ColumnHeader5.Text = "Kode Account"
        Me.ColumnHeader5.Width = 120
        'ColumnHeader6
        Me.ColumnHeader6.Text = "Keterangan"
        Me.ColumnHeader6.Width = 300
        'TabPage3
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.LvHPP)
        Me.TabPage3.Controls.Add(Me.BtnHPP)
        Me.TabPage3.Controls.Add(Me.CmbHPP)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Size = New System.Drawing.Size(453, 256)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "HPP"
        Me.TabPage3.UseVisualStyleBackColor = True
        'RBRekap
        Me.RBRekap.AutoSize = True
        Me.RBRekap.Location = New System.Drawing.Point(104, 73)
        Me.RBRekap.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RBRekap.Name = "RBRekap"
        Me.RBRekap.Size = New System.Drawing.Size(61, 20)
        Me.RBRekap.TabIndex = 3
        Me.RBRekap.TabStop = True
        Me.RBRekap.Text = "Rekap"
        Me.RBRekap.UseVisualStyleBackColor = True
        'Label10
        Me.Label10.Location = New System.Drawing.Point(12, 73)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 21)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Jns Laporan"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'BtnRefresh
        Me.BtnRefresh.Location = New System.Drawing.Point(280, 441)
        Me.BtnRefresh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(97, 25)
        Me.BtnRefresh.TabIndex = 6
        Me.BtnRefresh.Text = "Re&fresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        'BtnExit
        Me.BtnExit.Location = New System.Drawing.Point(376, 441)
        Me.BtnExit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(97, 25)
        Me.BtnExit.TabIndex = 7
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        'BtnCetak
        Me.BtnCetak.Location = New System.Drawing.Point(184, 441)
        Me.BtnCetak.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(97, 25)
        Me.BtnCetak.TabIndex = 5
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        'RBDetail
        Me.RBDetail.AutoSize = True
        Me.RBDetail.Location = New System.Drawing.Point(174, 73)
        Me.RBDetail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RBDetail.Name = "RBDetail"
        Me.RBDetail.Size = New System.Drawing.Size(58, 20)
        Me.RBDetail.TabIndex = 4
        Me.RBDetail.TabStop = True
        Me.RBDetail.Text = "Detail"
        Me.RBDetail.UseVisualStyleBackColor = True
        'CmbProyek
        Me.CmbProyek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbProyek.FormattingEnabled = True
        Me.CmbProyek.Location = New System.Drawing.Point(104, 19)
        Me.CmbProyek.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbProyek.Name = "CmbProyek"
        Me.CmbProyek.Size = New System.Drawing.Size(330, 24)
        Me.CmbProyek.TabIndex = 0
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.RBDetail)
        Me.GroupBox1.Controls.Add(Me.RBRekap)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CmbProyek)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Tgl2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Tgl1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 331)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(461, 104)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periode Jurnal"
        'Label14
        Me.Label14.Location = New System.Drawing.Point(12, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 22)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Proyek"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Tgl2
        Me.Tgl2.CustomFormat = "dd MMMM yyyy"
        Me.Tgl2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl2.Location = New System.Drawing.Point(284, 46)
        Me.Tgl2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(150, 23)
        Me.Tgl2.TabIndex = 2
        'Label3
        Me.Label3.Location = New System.Drawing.Point(255, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "s/d"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Tgl1
        Me.Tgl1.CustomFormat = "dd MMMM yyyy"
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(104, 46)
        Me.Tgl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(150, 23)
        Me.Tgl1.TabIndex = 1
        'Label2
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Tanggal"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Kode Account :"
        'CmbPenjualan
        Me.CmbPenjualan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPenjualan.FormattingEnabled = True
        Me.CmbPenjualan.Location = New System.Drawing.Point(92, 9)
        Me.CmbPenjualan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbPenjualan.Name = "CmbPenjualan"
        Me.CmbPenjualan.Size = New System.Drawing.Size(289, 21)
        Me.CmbPenjualan.TabIndex = 2
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Kode Account :"
        'TabPage2
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.LvPembelian)
        Me.TabPage2.Controls.Add(Me.BtnPembelian)
        Me.TabPage2.Controls.Add(Me.CmbPembelian)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(453, 256)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Pembelian"
        Me.TabPage2.UseVisualStyleBackColor = True
        'BtnPenjualan
        Me.BtnPenjualan.Location = New System.Drawing.Point(384, 8)
        Me.BtnPenjualan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPenjualan.Name = "BtnPenjualan"
        Me.BtnPenjualan.Size = New System.Drawing.Size(64, 23)
        Me.BtnPenjualan.TabIndex = 3
        Me.BtnPenjualan.Text = "Insert"
        Me.BtnPenjualan.UseVisualStyleBackColor = True
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 48)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(461, 282)
        Me.TabControl1.TabIndex = 16
        'TabPage1
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.LvPenjualan)
        Me.TabPage1.Controls.Add(Me.BtnPenjualan)
        Me.TabPage1.Controls.Add(Me.CmbPenjualan)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(453, 256)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Penjualan"
        Me.TabPage1.UseVisualStyleBackColor = True
        'LvPenjualan
        Me.LvPenjualan.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LvPenjualan.FullRowSelect = True
        Me.LvPenjualan.GridLines = True
        Me.LvPenjualan.Location = New System.Drawing.Point(6, 37)
        Me.LvPenjualan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LvPenjualan.Name = "LvPenjualan"
        Me.LvPenjualan.Size = New System.Drawing.Size(441, 211)
        Me.LvPenjualan.TabIndex = 4
        Me.LvPenjualan.UseCompatibleStateImageBehavior = False
        Me.LvPenjualan.View = System.Windows.Forms.View.Details
        'ColumnHeader1
        Me.ColumnHeader1.Text = "Kode Account"
        Me.ColumnHeader1.Width = 120
        'ColumnHeader2
        Me.ColumnHeader2.Text = "Keterangan"
        Me.ColumnHeader2.Width = 300
        'Laba_Rugi
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 474)
        Me.Controls.Add(Me.BtnRefresh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnCetak)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Laba_Rugi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Laporan Laba Rugi **"
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
