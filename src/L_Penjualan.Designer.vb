Partial Class L_Penjualan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CmbValue = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.CmbKatBrg = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Chk1 = New System.Windows.Forms.CheckBox
        Me.BtnClear = New System.Windows.Forms.Button
        Me.BtnCA = New System.Windows.Forms.Button
        Me.BtnPindah = New System.Windows.Forms.Button
        Me.LBarang1 = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.CmbMerkBrg = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbJnsBrg = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmbJenis = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CmbSales = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtNamaCust = New System.Windows.Forms.TextBox
        Me.TxtKdCust = New System.Windows.Forms.TextBox
        Me.CmbKat = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbSO = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.LCustomer = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.CmbSupplier = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmbSupplier)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.CmbValue)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.CmbKatBrg)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Chk1)
        Me.GroupBox1.Controls.Add(Me.BtnClear)
        Me.GroupBox1.Controls.Add(Me.BtnCA)
        Me.GroupBox1.Controls.Add(Me.BtnPindah)
        Me.GroupBox1.Controls.Add(Me.LBarang1)
        Me.GroupBox1.Controls.Add(Me.LBarang)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TxtKdBarang)
        Me.GroupBox1.Controls.Add(Me.CmbMerkBrg)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CmbJnsBrg)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.CmbJenis)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.CmbSales)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TxtNamaCust)
        Me.GroupBox1.Controls.Add(Me.TxtKdCust)
        Me.GroupBox1.Controls.Add(Me.CmbKat)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.CmbSO)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Tgl2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Tgl1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(897, 557)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'CmbValue
        '
        Me.CmbValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbValue.FormattingEnabled = True
        Me.CmbValue.Location = New System.Drawing.Point(153, 493)
        Me.CmbValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbValue.Name = "CmbValue"
        Me.CmbValue.Size = New System.Drawing.Size(164, 24)
        Me.CmbValue.TabIndex = 19
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 497)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 16)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Value/Non Value"
        '
        'CmbKatBrg
        '
        Me.CmbKatBrg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKatBrg.FormattingEnabled = True
        Me.CmbKatBrg.Location = New System.Drawing.Point(153, 203)
        Me.CmbKatBrg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbKatBrg.Name = "CmbKatBrg"
        Me.CmbKatBrg.Size = New System.Drawing.Size(164, 24)
        Me.CmbKatBrg.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 16)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Kategori Barang"
        '
        'Chk1
        '
        Me.Chk1.AutoSize = True
        Me.Chk1.Location = New System.Drawing.Point(323, 232)
        Me.Chk1.Name = "Chk1"
        Me.Chk1.Size = New System.Drawing.Size(128, 20)
        Me.Chk1.TabIndex = 12
        Me.Chk1.Text = "Gabungan Barang"
        Me.Chk1.UseVisualStyleBackColor = True
        '
        'BtnClear
        '
        Me.BtnClear.Location = New System.Drawing.Point(469, 437)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(70, 23)
        Me.BtnClear.TabIndex = 17
        Me.BtnClear.Text = "C&lear"
        Me.BtnClear.UseVisualStyleBackColor = True
        '
        'BtnCA
        '
        Me.BtnCA.Location = New System.Drawing.Point(26, 437)
        Me.BtnCA.Name = "BtnCA"
        Me.BtnCA.Size = New System.Drawing.Size(70, 23)
        Me.BtnCA.TabIndex = 16
        Me.BtnCA.Text = "Check &All"
        Me.BtnCA.UseVisualStyleBackColor = True
        '
        'BtnPindah
        '
        Me.BtnPindah.Location = New System.Drawing.Point(428, 280)
        Me.BtnPindah.Name = "BtnPindah"
        Me.BtnPindah.Size = New System.Drawing.Size(40, 24)
        Me.BtnPindah.TabIndex = 14
        Me.BtnPindah.Text = ">>"
        Me.BtnPindah.UseVisualStyleBackColor = True
        '
        'LBarang1
        '
        Me.LBarang1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader8})
        Me.LBarang1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang1.FullRowSelect = True
        Me.LBarang1.GridLines = True
        Me.LBarang1.Location = New System.Drawing.Point(470, 256)
        Me.LBarang1.Name = "LBarang1"
        Me.LBarang1.Size = New System.Drawing.Size(399, 181)
        Me.LBarang1.TabIndex = 15
        Me.LBarang1.UseCompatibleStateImageBehavior = False
        Me.LBarang1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kode Barang"
        Me.ColumnHeader5.Width = 160
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kode Modal"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Kode Supplier"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 100
        '
        'LBarang
        '
        Me.LBarang.CheckBoxes = True
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader7})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(27, 256)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(399, 181)
        Me.LBarang.TabIndex = 13
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Kode Barang"
        Me.ColumnHeader3.Width = 160
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kode Modal"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Kode Supplier"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 100
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 233)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Kode Barang"
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Location = New System.Drawing.Point(153, 230)
        Me.TxtKdBarang.MaxLength = 30
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(164, 23)
        Me.TxtKdBarang.TabIndex = 11
        Me.TxtKdBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbMerkBrg
        '
        Me.CmbMerkBrg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMerkBrg.FormattingEnabled = True
        Me.CmbMerkBrg.Location = New System.Drawing.Point(153, 176)
        Me.CmbMerkBrg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbMerkBrg.Name = "CmbMerkBrg"
        Me.CmbMerkBrg.Size = New System.Drawing.Size(164, 24)
        Me.CmbMerkBrg.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 180)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Merk Barang"
        '
        'CmbJnsBrg
        '
        Me.CmbJnsBrg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJnsBrg.FormattingEnabled = True
        Me.CmbJnsBrg.Location = New System.Drawing.Point(153, 149)
        Me.CmbJnsBrg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbJnsBrg.Name = "CmbJnsBrg"
        Me.CmbJnsBrg.Size = New System.Drawing.Size(164, 24)
        Me.CmbJnsBrg.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Jenis Barang"
        '
        'CmbJenis
        '
        Me.CmbJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenis.FormattingEnabled = True
        Me.CmbJenis.Location = New System.Drawing.Point(153, 519)
        Me.CmbJenis.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbJenis.Name = "CmbJenis"
        Me.CmbJenis.Size = New System.Drawing.Size(273, 24)
        Me.CmbJenis.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 523)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 16)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Jenis Laporan"
        '
        'CmbSales
        '
        Me.CmbSales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSales.FormattingEnabled = True
        Me.CmbSales.Location = New System.Drawing.Point(153, 122)
        Me.CmbSales.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbSales.Name = "CmbSales"
        Me.CmbSales.Size = New System.Drawing.Size(164, 24)
        Me.CmbSales.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Salesman"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Customer"
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(272, 96)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.Size = New System.Drawing.Size(318, 23)
        Me.TxtNamaCust.TabIndex = 6
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Location = New System.Drawing.Point(153, 96)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.Size = New System.Drawing.Size(116, 23)
        Me.TxtKdCust.TabIndex = 5
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbKat
        '
        Me.CmbKat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKat.FormattingEnabled = True
        Me.CmbKat.Location = New System.Drawing.Point(153, 69)
        Me.CmbKat.Name = "CmbKat"
        Me.CmbKat.Size = New System.Drawing.Size(164, 24)
        Me.CmbKat.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Kategori Customer"
        '
        'CmbSO
        '
        Me.CmbSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSO.FormattingEnabled = True
        Me.CmbSO.Location = New System.Drawing.Point(153, 42)
        Me.CmbSO.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbSO.Name = "CmbSO"
        Me.CmbSO.Size = New System.Drawing.Size(164, 24)
        Me.CmbSO.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Stock Owner"
        '
        'Tgl2
        '
        Me.Tgl2.Location = New System.Drawing.Point(393, 16)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(202, 23)
        Me.Tgl2.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(361, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "s/d"
        '
        'Tgl1
        '
        Me.Tgl1.Location = New System.Drawing.Point(153, 16)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(202, 23)
        Me.Tgl1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Periode"
        '
        'LCustomer
        '
        Me.LCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCustomer.FullRowSelect = True
        Me.LCustomer.GridLines = True
        Me.LCustomer.Location = New System.Drawing.Point(152, 649)
        Me.LCustomer.Name = "LCustomer"
        Me.LCustomer.Size = New System.Drawing.Size(470, 147)
        Me.LCustomer.TabIndex = 183
        Me.LCustomer.UseCompatibleStateImageBehavior = False
        Me.LCustomer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode Cust"
        Me.ColumnHeader1.Width = 116
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nama"
        Me.ColumnHeader2.Width = 319
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(714, 562)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(98, 25)
        Me.BtnCetak.TabIndex = 21
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(812, 562)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(98, 25)
        Me.BtnExit.TabIndex = 22
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'CmbSupplier
        '
        Me.CmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSupplier.FormattingEnabled = True
        Me.CmbSupplier.Location = New System.Drawing.Point(153, 467)
        Me.CmbSupplier.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CmbSupplier.Name = "CmbSupplier"
        Me.CmbSupplier.Size = New System.Drawing.Size(273, 24)
        Me.CmbSupplier.TabIndex = 18
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 471)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 16)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Supplier"
        '
        'L_Penjualan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 596)
        Me.Controls.Add(Me.LCustomer)
        Me.Controls.Add(Me.BtnCetak)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "L_Penjualan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Laporan Penjualan **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbSO As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
