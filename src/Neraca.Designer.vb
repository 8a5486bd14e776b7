<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Neraca
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RBDetail = New System.Windows.Forms.RadioButton
        Me.RBRekap = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbProyek = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.LvModal = New System.Windows.Forms.ListView
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnModal = New System.Windows.Forms.Button
        Me.CmbModal = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.LvHJP = New System.Windows.Forms.ListView
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnHJP = New System.Windows.Forms.Button
        Me.CmbHJP = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.LvHL = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnHL = New System.Windows.Forms.Button
        Me.CmbHL = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LvAT = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnAT = New System.Windows.Forms.Button
        Me.CmbAT = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.LvAL = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnAL = New System.Windows.Forms.Button
        Me.CmbAL = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.LvBDD = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnBDD = New System.Windows.Forms.Button
        Me.CmbBDD = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.LvALL = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnAll = New System.Windows.Forms.Button
        Me.CmbAll = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.LvPDD = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnPDD = New System.Windows.Forms.Button
        Me.CmbPDD = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(466, 30)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Neraca"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnExit
        '
        Me.BtnExit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(377, 439)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(100, 25)
        Me.BtnExit.TabIndex = 8
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRefresh.Location = New System.Drawing.Point(278, 439)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(100, 25)
        Me.BtnRefresh.TabIndex = 7
        Me.BtnRefresh.Text = "Re&fresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCetak.Location = New System.Drawing.Point(179, 439)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(100, 25)
        Me.BtnCetak.TabIndex = 6
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'Tgl2
        '
        Me.Tgl2.CustomFormat = "dd MMMM yyyy"
        Me.Tgl2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl2.Location = New System.Drawing.Point(292, 46)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(152, 23)
        Me.Tgl2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(261, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "s/d"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RBDetail)
        Me.GroupBox1.Controls.Add(Me.RBRekap)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CmbProyek)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Tgl2)
        Me.GroupBox1.Controls.Add(Me.Tgl1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 331)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(466, 106)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periode Jurnal"
        '
        'RBDetail
        '
        Me.RBDetail.AutoSize = True
        Me.RBDetail.Location = New System.Drawing.Point(187, 75)
        Me.RBDetail.Name = "RBDetail"
        Me.RBDetail.Size = New System.Drawing.Size(58, 20)
        Me.RBDetail.TabIndex = 5
        Me.RBDetail.TabStop = True
        Me.RBDetail.Text = "Detail"
        Me.RBDetail.UseVisualStyleBackColor = True
        '
        'RBRekap
        '
        Me.RBRekap.AutoSize = True
        Me.RBRekap.Location = New System.Drawing.Point(107, 75)
        Me.RBRekap.Name = "RBRekap"
        Me.RBRekap.Size = New System.Drawing.Size(61, 20)
        Me.RBRekap.TabIndex = 4
        Me.RBRekap.TabStop = True
        Me.RBRekap.Text = "Rekap"
        Me.RBRekap.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(15, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 18)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Jns Laporan"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbProyek
        '
        Me.CmbProyek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbProyek.FormattingEnabled = True
        Me.CmbProyek.Location = New System.Drawing.Point(107, 19)
        Me.CmbProyek.Name = "CmbProyek"
        Me.CmbProyek.Size = New System.Drawing.Size(337, 24)
        Me.CmbProyek.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(15, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 18)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Proyek"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tgl1
        '
        Me.Tgl1.CustomFormat = "dd MMMM yyyy"
        Me.Tgl1.Enabled = False
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(107, 46)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(152, 23)
        Me.Tgl1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Tanggal"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Transparent
        Me.TabPage5.Controls.Add(Me.LvModal)
        Me.TabPage5.Controls.Add(Me.BtnModal)
        Me.TabPage5.Controls.Add(Me.CmbModal)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(458, 259)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Modal"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'LvModal
        '
        Me.LvModal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader24})
        Me.LvModal.FullRowSelect = True
        Me.LvModal.GridLines = True
        Me.LvModal.Location = New System.Drawing.Point(5, 39)
        Me.LvModal.Name = "LvModal"
        Me.LvModal.Size = New System.Drawing.Size(448, 215)
        Me.LvModal.TabIndex = 16
        Me.LvModal.UseCompatibleStateImageBehavior = False
        Me.LvModal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Kode Account"
        Me.ColumnHeader15.Width = 120
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Keterangan"
        Me.ColumnHeader16.Width = 300
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Posisi"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 0
        '
        'BtnModal
        '
        Me.BtnModal.Location = New System.Drawing.Point(399, 11)
        Me.BtnModal.Name = "BtnModal"
        Me.BtnModal.Size = New System.Drawing.Size(55, 23)
        Me.BtnModal.TabIndex = 15
        Me.BtnModal.Text = "Insert"
        Me.BtnModal.UseVisualStyleBackColor = True
        '
        'CmbModal
        '
        Me.CmbModal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbModal.FormattingEnabled = True
        Me.CmbModal.Location = New System.Drawing.Point(94, 12)
        Me.CmbModal.Name = "CmbModal"
        Me.CmbModal.Size = New System.Drawing.Size(302, 21)
        Me.CmbModal.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Kode Account :"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.LvHJP)
        Me.TabPage4.Controls.Add(Me.BtnHJP)
        Me.TabPage4.Controls.Add(Me.CmbHJP)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(458, 259)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Hutang Jangka Panjang"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'LvHJP
        '
        Me.LvHJP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader22})
        Me.LvHJP.FullRowSelect = True
        Me.LvHJP.GridLines = True
        Me.LvHJP.Location = New System.Drawing.Point(5, 39)
        Me.LvHJP.Name = "LvHJP"
        Me.LvHJP.Size = New System.Drawing.Size(448, 215)
        Me.LvHJP.TabIndex = 13
        Me.LvHJP.UseCompatibleStateImageBehavior = False
        Me.LvHJP.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Kode Account"
        Me.ColumnHeader11.Width = 120
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Keterangan"
        Me.ColumnHeader12.Width = 300
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Posisi"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader22.Width = 0
        '
        'BtnHJP
        '
        Me.BtnHJP.Location = New System.Drawing.Point(399, 11)
        Me.BtnHJP.Name = "BtnHJP"
        Me.BtnHJP.Size = New System.Drawing.Size(55, 23)
        Me.BtnHJP.TabIndex = 12
        Me.BtnHJP.Text = "Insert"
        Me.BtnHJP.UseVisualStyleBackColor = True
        '
        'CmbHJP
        '
        Me.CmbHJP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHJP.FormattingEnabled = True
        Me.CmbHJP.Location = New System.Drawing.Point(94, 12)
        Me.CmbHJP.Name = "CmbHJP"
        Me.CmbHJP.Size = New System.Drawing.Size(302, 21)
        Me.CmbHJP.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Kode Account :"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.LvHL)
        Me.TabPage3.Controls.Add(Me.BtnHL)
        Me.TabPage3.Controls.Add(Me.CmbHL)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(458, 259)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Hutang Lancar"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LvHL
        '
        Me.LvHL.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader21})
        Me.LvHL.FullRowSelect = True
        Me.LvHL.GridLines = True
        Me.LvHL.Location = New System.Drawing.Point(5, 39)
        Me.LvHL.Name = "LvHL"
        Me.LvHL.Size = New System.Drawing.Size(448, 215)
        Me.LvHL.TabIndex = 10
        Me.LvHL.UseCompatibleStateImageBehavior = False
        Me.LvHL.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode Account"
        Me.ColumnHeader9.Width = 120
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Keterangan"
        Me.ColumnHeader10.Width = 300
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Posisi"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 0
        '
        'BtnHL
        '
        Me.BtnHL.Location = New System.Drawing.Point(399, 11)
        Me.BtnHL.Name = "BtnHL"
        Me.BtnHL.Size = New System.Drawing.Size(55, 23)
        Me.BtnHL.TabIndex = 9
        Me.BtnHL.Text = "Insert"
        Me.BtnHL.UseVisualStyleBackColor = True
        '
        'CmbHL
        '
        Me.CmbHL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHL.FormattingEnabled = True
        Me.CmbHL.Location = New System.Drawing.Point(94, 12)
        Me.CmbHL.Name = "CmbHL"
        Me.CmbHL.Size = New System.Drawing.Size(302, 21)
        Me.CmbHL.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Kode Account :"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.LvAT)
        Me.TabPage2.Controls.Add(Me.BtnAT)
        Me.TabPage2.Controls.Add(Me.CmbAT)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(458, 259)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Aktiva Tetap"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LvAT
        '
        Me.LvAT.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader18})
        Me.LvAT.FullRowSelect = True
        Me.LvAT.GridLines = True
        Me.LvAT.Location = New System.Drawing.Point(5, 39)
        Me.LvAT.Name = "LvAT"
        Me.LvAT.Size = New System.Drawing.Size(448, 215)
        Me.LvAT.TabIndex = 7
        Me.LvAT.UseCompatibleStateImageBehavior = False
        Me.LvAT.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Kode Account"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Keterangan"
        Me.ColumnHeader4.Width = 300
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Posisi"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 0
        '
        'BtnAT
        '
        Me.BtnAT.Location = New System.Drawing.Point(399, 11)
        Me.BtnAT.Name = "BtnAT"
        Me.BtnAT.Size = New System.Drawing.Size(55, 23)
        Me.BtnAT.TabIndex = 6
        Me.BtnAT.Text = "Insert"
        Me.BtnAT.UseVisualStyleBackColor = True
        '
        'CmbAT
        '
        Me.CmbAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAT.FormattingEnabled = True
        Me.CmbAT.Location = New System.Drawing.Point(94, 12)
        Me.CmbAT.Name = "CmbAT"
        Me.CmbAT.Size = New System.Drawing.Size(302, 21)
        Me.CmbAT.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Kode Account :"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.LvAL)
        Me.TabPage1.Controls.Add(Me.BtnAL)
        Me.TabPage1.Controls.Add(Me.CmbAL)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(458, 259)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Aktiva Lancar"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LvAL
        '
        Me.LvAL.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader17})
        Me.LvAL.FullRowSelect = True
        Me.LvAL.GridLines = True
        Me.LvAL.Location = New System.Drawing.Point(5, 39)
        Me.LvAL.Name = "LvAL"
        Me.LvAL.Size = New System.Drawing.Size(448, 215)
        Me.LvAL.TabIndex = 4
        Me.LvAL.UseCompatibleStateImageBehavior = False
        Me.LvAL.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode Account"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Keterangan"
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Posisi"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 0
        '
        'BtnAL
        '
        Me.BtnAL.Location = New System.Drawing.Point(399, 11)
        Me.BtnAL.Name = "BtnAL"
        Me.BtnAL.Size = New System.Drawing.Size(55, 23)
        Me.BtnAL.TabIndex = 3
        Me.BtnAL.Text = "Insert"
        Me.BtnAL.UseVisualStyleBackColor = True
        '
        'CmbAL
        '
        Me.CmbAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAL.FormattingEnabled = True
        Me.CmbAL.Location = New System.Drawing.Point(94, 12)
        Me.CmbAL.Name = "CmbAL"
        Me.CmbAL.Size = New System.Drawing.Size(302, 21)
        Me.CmbAL.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Kode Account :"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(10, 43)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(466, 285)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.LvBDD)
        Me.TabPage7.Controls.Add(Me.BtnBDD)
        Me.TabPage7.Controls.Add(Me.CmbBDD)
        Me.TabPage7.Controls.Add(Me.Label11)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(458, 259)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Biaya Dibayar Dimuka"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'LvBDD
        '
        Me.LvBDD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader19})
        Me.LvBDD.FullRowSelect = True
        Me.LvBDD.GridLines = True
        Me.LvBDD.Location = New System.Drawing.Point(5, 39)
        Me.LvBDD.Name = "LvBDD"
        Me.LvBDD.Size = New System.Drawing.Size(448, 215)
        Me.LvBDD.TabIndex = 11
        Me.LvBDD.UseCompatibleStateImageBehavior = False
        Me.LvBDD.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kode Account"
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Keterangan"
        Me.ColumnHeader6.Width = 300
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Posisi"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 0
        '
        'BtnBDD
        '
        Me.BtnBDD.Location = New System.Drawing.Point(399, 11)
        Me.BtnBDD.Name = "BtnBDD"
        Me.BtnBDD.Size = New System.Drawing.Size(55, 23)
        Me.BtnBDD.TabIndex = 10
        Me.BtnBDD.Text = "Insert"
        Me.BtnBDD.UseVisualStyleBackColor = True
        '
        'CmbBDD
        '
        Me.CmbBDD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBDD.FormattingEnabled = True
        Me.CmbBDD.Location = New System.Drawing.Point(94, 12)
        Me.CmbBDD.Name = "CmbBDD"
        Me.CmbBDD.Size = New System.Drawing.Size(302, 21)
        Me.CmbBDD.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Kode Account :"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.LvALL)
        Me.TabPage6.Controls.Add(Me.BtnAll)
        Me.TabPage6.Controls.Add(Me.CmbAll)
        Me.TabPage6.Controls.Add(Me.Label9)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(458, 259)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Aktiva Lain-lain"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'LvALL
        '
        Me.LvALL.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader20})
        Me.LvALL.FullRowSelect = True
        Me.LvALL.GridLines = True
        Me.LvALL.Location = New System.Drawing.Point(5, 39)
        Me.LvALL.Name = "LvALL"
        Me.LvALL.Size = New System.Drawing.Size(448, 215)
        Me.LvALL.TabIndex = 11
        Me.LvALL.UseCompatibleStateImageBehavior = False
        Me.LvALL.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Kode Account"
        Me.ColumnHeader7.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Keterangan"
        Me.ColumnHeader8.Width = 300
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Posisi"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 0
        '
        'BtnAll
        '
        Me.BtnAll.Location = New System.Drawing.Point(399, 11)
        Me.BtnAll.Name = "BtnAll"
        Me.BtnAll.Size = New System.Drawing.Size(55, 23)
        Me.BtnAll.TabIndex = 10
        Me.BtnAll.Text = "Insert"
        Me.BtnAll.UseVisualStyleBackColor = True
        '
        'CmbAll
        '
        Me.CmbAll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAll.FormattingEnabled = True
        Me.CmbAll.Location = New System.Drawing.Point(94, 12)
        Me.CmbAll.Name = "CmbAll"
        Me.CmbAll.Size = New System.Drawing.Size(302, 21)
        Me.CmbAll.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Kode Account :"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.LvPDD)
        Me.TabPage8.Controls.Add(Me.BtnPDD)
        Me.TabPage8.Controls.Add(Me.CmbPDD)
        Me.TabPage8.Controls.Add(Me.Label12)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(458, 259)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Pendapatan Diterima Dimuka"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'LvPDD
        '
        Me.LvPDD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader23})
        Me.LvPDD.FullRowSelect = True
        Me.LvPDD.GridLines = True
        Me.LvPDD.Location = New System.Drawing.Point(5, 39)
        Me.LvPDD.Name = "LvPDD"
        Me.LvPDD.Size = New System.Drawing.Size(448, 215)
        Me.LvPDD.TabIndex = 17
        Me.LvPDD.UseCompatibleStateImageBehavior = False
        Me.LvPDD.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Kode Account"
        Me.ColumnHeader13.Width = 120
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Keterangan"
        Me.ColumnHeader14.Width = 300
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Posisi"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 0
        '
        'BtnPDD
        '
        Me.BtnPDD.Location = New System.Drawing.Point(399, 11)
        Me.BtnPDD.Name = "BtnPDD"
        Me.BtnPDD.Size = New System.Drawing.Size(55, 23)
        Me.BtnPDD.TabIndex = 16
        Me.BtnPDD.Text = "Insert"
        Me.BtnPDD.UseVisualStyleBackColor = True
        '
        'CmbPDD
        '
        Me.CmbPDD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPDD.FormattingEnabled = True
        Me.CmbPDD.Location = New System.Drawing.Point(94, 12)
        Me.CmbPDD.Name = "CmbPDD"
        Me.CmbPDD.Size = New System.Drawing.Size(302, 21)
        Me.CmbPDD.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Kode Account :"
        '
        'Neraca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 483)
        Me.Controls.Add(Me.BtnRefresh)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnCetak)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.Name = "Neraca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Laporan Neraca **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
