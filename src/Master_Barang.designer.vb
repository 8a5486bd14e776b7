Partial Class Master_Barang
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtModalNV = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TxtGrsBat = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtRp4 = New System.Windows.Forms.TextBox
        Me.TxtRp3 = New System.Windows.Forms.TextBox
        Me.TxtRp2 = New System.Windows.Forms.TextBox
        Me.TxtRp1 = New System.Windows.Forms.TextBox
        Me.TxtBonus = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtHBeli4 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.ChkPPn = New System.Windows.Forms.CheckBox
        Me.TxtHBeli3 = New System.Windows.Forms.TextBox
        Me.TxtHBeli1 = New System.Windows.Forms.TextBox
        Me.TxtD4 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtD3 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtD2 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtD1 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtGaransi = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TglUpdate = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.TglInput = New System.Windows.Forms.DateTimePicker
        Me.ChkAktif = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmbSupplier = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtKdBrg = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.CmbJenis = New System.Windows.Forms.ComboBox
        Me.CmbSO = New System.Windows.Forms.ComboBox
        Me.TxtKdModal = New System.Windows.Forms.TextBox
        Me.CmbMerk = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CmbKat = New System.Windows.Forms.ComboBox
        Me.TxtHJual = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtHBeli2 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtSatuan = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ChkKolom = New System.Windows.Forms.CheckBox
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.ChkTgl = New System.Windows.Forms.CheckBox
        Me.BtnCari = New System.Windows.Forms.Button
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbKolom = New System.Windows.Forms.ComboBox
        Me.LvBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.BtnKeluar = New System.Windows.Forms.Button
        Me.BtnBersih = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtModalNV)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.TxtGrsBat)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.TxtRp4)
        Me.GroupBox1.Controls.Add(Me.TxtRp3)
        Me.GroupBox1.Controls.Add(Me.TxtRp2)
        Me.GroupBox1.Controls.Add(Me.TxtRp1)
        Me.GroupBox1.Controls.Add(Me.TxtBonus)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.TxtHBeli4)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.ChkPPn)
        Me.GroupBox1.Controls.Add(Me.TxtHBeli3)
        Me.GroupBox1.Controls.Add(Me.TxtHBeli1)
        Me.GroupBox1.Controls.Add(Me.TxtD4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TxtD3)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.TxtD2)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.TxtD1)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.TxtGaransi)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TglUpdate)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TglInput)
        Me.GroupBox1.Controls.Add(Me.ChkAktif)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CmbSupplier)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtKdBrg)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.CmbJenis)
        Me.GroupBox1.Controls.Add(Me.CmbSO)
        Me.GroupBox1.Controls.Add(Me.TxtKdModal)
        Me.GroupBox1.Controls.Add(Me.CmbMerk)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.CmbKat)
        Me.GroupBox1.Controls.Add(Me.TxtHJual)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtHBeli2)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TxtSatuan)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(818, 290)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'TxtModalNV
        '
        Me.TxtModalNV.Location = New System.Drawing.Point(368, 257)
        Me.TxtModalNV.MaxLength = 12
        Me.TxtModalNV.Name = "TxtModalNV"
        Me.TxtModalNV.Size = New System.Drawing.Size(92, 21)
        Me.TxtModalNV.TabIndex = 71
        Me.TxtModalNV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(275, 260)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(86, 13)
        Me.Label28.TabIndex = 70
        Me.Label28.Text = "Modal Non Value"
        '
        'TxtGrsBat
        '
        Me.TxtGrsBat.Location = New System.Drawing.Point(219, 233)
        Me.TxtGrsBat.MaxLength = 3
        Me.TxtGrsBat.Name = "TxtGrsBat"
        Me.TxtGrsBat.Size = New System.Drawing.Size(45, 21)
        Me.TxtGrsBat.TabIndex = 16
        Me.TxtGrsBat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(135, 236)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 13)
        Me.Label27.TabIndex = 69
        Me.Label27.Text = "Garansi Baterai"
        '
        'TxtRp4
        '
        Me.TxtRp4.Location = New System.Drawing.Point(699, 89)
        Me.TxtRp4.MaxLength = 5
        Me.TxtRp4.Name = "TxtRp4"
        Me.TxtRp4.ReadOnly = True
        Me.TxtRp4.Size = New System.Drawing.Size(82, 21)
        Me.TxtRp4.TabIndex = 67
        Me.TxtRp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtRp3
        '
        Me.TxtRp3.Location = New System.Drawing.Point(522, 89)
        Me.TxtRp3.MaxLength = 5
        Me.TxtRp3.Name = "TxtRp3"
        Me.TxtRp3.ReadOnly = True
        Me.TxtRp3.Size = New System.Drawing.Size(82, 21)
        Me.TxtRp3.TabIndex = 66
        Me.TxtRp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtRp2
        '
        Me.TxtRp2.Location = New System.Drawing.Point(346, 89)
        Me.TxtRp2.MaxLength = 5
        Me.TxtRp2.Name = "TxtRp2"
        Me.TxtRp2.ReadOnly = True
        Me.TxtRp2.Size = New System.Drawing.Size(82, 21)
        Me.TxtRp2.TabIndex = 65
        Me.TxtRp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtRp1
        '
        Me.TxtRp1.Location = New System.Drawing.Point(169, 89)
        Me.TxtRp1.MaxLength = 5
        Me.TxtRp1.Name = "TxtRp1"
        Me.TxtRp1.ReadOnly = True
        Me.TxtRp1.Size = New System.Drawing.Size(82, 21)
        Me.TxtRp1.TabIndex = 64
        Me.TxtRp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtBonus
        '
        Me.TxtBonus.Location = New System.Drawing.Point(84, 257)
        Me.TxtBonus.MaxLength = 30
        Me.TxtBonus.Name = "TxtBonus"
        Me.TxtBonus.Size = New System.Drawing.Size(180, 21)
        Me.TxtBonus.TabIndex = 18
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 260)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(36, 13)
        Me.Label26.TabIndex = 62
        Me.Label26.Text = "Bonus"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(81, 162)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 13)
        Me.Label20.TabIndex = 54
        Me.Label20.Text = "H.Beli - diskon"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(81, 139)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(102, 13)
        Me.Label21.TabIndex = 55
        Me.Label21.Text = "H.Beli - diskon - PPn"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(81, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Harga Beli"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(-4, 162)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(58, 13)
        Me.Label25.TabIndex = 61
        Me.Label25.Text = "Harga_Beli"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(-4, 139)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 60
        Me.Label24.Text = "Harga_Beli_Bersih"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(-4, 115)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(87, 13)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "Harga_Beli_Awal"
        Me.Label23.Visible = False
        '
        'TxtHBeli4
        '
        Me.TxtHBeli4.Location = New System.Drawing.Point(366, 136)
        Me.TxtHBeli4.MaxLength = 12
        Me.TxtHBeli4.Name = "TxtHBeli4"
        Me.TxtHBeli4.ReadOnly = True
        Me.TxtHBeli4.Size = New System.Drawing.Size(92, 21)
        Me.TxtHBeli4.TabIndex = 58
        Me.TxtHBeli4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(294, 139)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 13)
        Me.Label22.TabIndex = 57
        Me.Label22.Text = "H.Beli + PPn"
        '
        'ChkPPn
        '
        Me.ChkPPn.AutoSize = True
        Me.ChkPPn.Location = New System.Drawing.Point(292, 115)
        Me.ChkPPn.Name = "ChkPPn"
        Me.ChkPPn.Size = New System.Drawing.Size(124, 17)
        Me.ChkPPn.TabIndex = 12
        Me.ChkPPn.Text = "Sudah termasuk PPn"
        Me.ChkPPn.UseVisualStyleBackColor = True
        '
        'TxtHBeli3
        '
        Me.TxtHBeli3.Location = New System.Drawing.Point(194, 136)
        Me.TxtHBeli3.MaxLength = 12
        Me.TxtHBeli3.Name = "TxtHBeli3"
        Me.TxtHBeli3.ReadOnly = True
        Me.TxtHBeli3.Size = New System.Drawing.Size(92, 21)
        Me.TxtHBeli3.TabIndex = 56
        Me.TxtHBeli3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHBeli1
        '
        Me.TxtHBeli1.Location = New System.Drawing.Point(194, 113)
        Me.TxtHBeli1.MaxLength = 12
        Me.TxtHBeli1.Name = "TxtHBeli1"
        Me.TxtHBeli1.Size = New System.Drawing.Size(92, 21)
        Me.TxtHBeli1.TabIndex = 11
        Me.TxtHBeli1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtD4
        '
        Me.TxtD4.Location = New System.Drawing.Point(653, 89)
        Me.TxtD4.MaxLength = 5
        Me.TxtD4.Name = "TxtD4"
        Me.TxtD4.Size = New System.Drawing.Size(44, 21)
        Me.TxtD4.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(611, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "Disc 4"
        '
        'TxtD3
        '
        Me.TxtD3.Location = New System.Drawing.Point(476, 89)
        Me.TxtD3.MaxLength = 5
        Me.TxtD3.Name = "TxtD3"
        Me.TxtD3.Size = New System.Drawing.Size(44, 21)
        Me.TxtD3.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(434, 92)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 13)
        Me.Label14.TabIndex = 51
        Me.Label14.Text = "Disc 3"
        '
        'TxtD2
        '
        Me.TxtD2.Location = New System.Drawing.Point(300, 89)
        Me.TxtD2.MaxLength = 5
        Me.TxtD2.Name = "TxtD2"
        Me.TxtD2.Size = New System.Drawing.Size(44, 21)
        Me.TxtD2.TabIndex = 8
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(258, 92)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 13)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Disc 2"
        '
        'TxtD1
        '
        Me.TxtD1.Location = New System.Drawing.Point(123, 89)
        Me.TxtD1.MaxLength = 5
        Me.TxtD1.Name = "TxtD1"
        Me.TxtD1.Size = New System.Drawing.Size(44, 21)
        Me.TxtD1.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(81, 92)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 13)
        Me.Label19.TabIndex = 49
        Me.Label19.Text = "Disc 1"
        '
        'TxtGaransi
        '
        Me.TxtGaransi.Location = New System.Drawing.Point(84, 233)
        Me.TxtGaransi.MaxLength = 3
        Me.TxtGaransi.Name = "TxtGaransi"
        Me.TxtGaransi.Size = New System.Drawing.Size(45, 21)
        Me.TxtGaransi.TabIndex = 15
        Me.TxtGaransi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 236)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Garansi Mesin"
        '
        'TglUpdate
        '
        Me.TglUpdate.CustomFormat = "dd MMMM yyyy HH:mm:ss"
        Me.TglUpdate.Enabled = False
        Me.TglUpdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglUpdate.Location = New System.Drawing.Point(628, 233)
        Me.TglUpdate.Name = "TglUpdate"
        Me.TglUpdate.Size = New System.Drawing.Size(181, 21)
        Me.TglUpdate.TabIndex = 42
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(628, 212)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(181, 18)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Tanggal Last Update"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TglInput
        '
        Me.TglInput.CustomFormat = "dd MMMM yyyy HH:mm:ss"
        Me.TglInput.Enabled = False
        Me.TglInput.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglInput.Location = New System.Drawing.Point(628, 188)
        Me.TglInput.Name = "TglInput"
        Me.TglInput.Size = New System.Drawing.Size(181, 21)
        Me.TglInput.TabIndex = 40
        '
        'ChkAktif
        '
        Me.ChkAktif.AutoSize = True
        Me.ChkAktif.Location = New System.Drawing.Point(289, 236)
        Me.ChkAktif.Name = "ChkAktif"
        Me.ChkAktif.Size = New System.Drawing.Size(48, 17)
        Me.ChkAktif.TabIndex = 17
        Me.ChkAktif.Text = "Aktif"
        Me.ChkAktif.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(628, 167)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(181, 18)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Tanggal Input"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbSupplier
        '
        Me.CmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSupplier.FormattingEnabled = True
        Me.CmbSupplier.Location = New System.Drawing.Point(84, 65)
        Me.CmbSupplier.Name = "CmbSupplier"
        Me.CmbSupplier.Size = New System.Drawing.Size(310, 21)
        Me.CmbSupplier.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Supplier"
        '
        'TxtKdBrg
        '
        Me.TxtKdBrg.Location = New System.Drawing.Point(84, 41)
        Me.TxtKdBrg.MaxLength = 50
        Me.TxtKdBrg.Name = "TxtKdBrg"
        Me.TxtKdBrg.Size = New System.Drawing.Size(310, 21)
        Me.TxtKdBrg.TabIndex = 5
        Me.TxtKdBrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(294, 162)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 13)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Kode Modal"
        '
        'CmbJenis
        '
        Me.CmbJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJenis.FormattingEnabled = True
        Me.CmbJenis.Location = New System.Drawing.Point(289, 17)
        Me.CmbJenis.Name = "CmbJenis"
        Me.CmbJenis.Size = New System.Drawing.Size(128, 21)
        Me.CmbJenis.TabIndex = 2
        '
        'CmbSO
        '
        Me.CmbSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSO.FormattingEnabled = True
        Me.CmbSO.Location = New System.Drawing.Point(84, 17)
        Me.CmbSO.Name = "CmbSO"
        Me.CmbSO.Size = New System.Drawing.Size(128, 21)
        Me.CmbSO.TabIndex = 1
        '
        'TxtKdModal
        '
        Me.TxtKdModal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TxtKdModal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtKdModal.Location = New System.Drawing.Point(366, 159)
        Me.TxtKdModal.MaxLength = 20
        Me.TxtKdModal.Name = "TxtKdModal"
        Me.TxtKdModal.ReadOnly = True
        Me.TxtKdModal.Size = New System.Drawing.Size(92, 21)
        Me.TxtKdModal.TabIndex = 34
        Me.TxtKdModal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbMerk
        '
        Me.CmbMerk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMerk.FormattingEnabled = True
        Me.CmbMerk.Location = New System.Drawing.Point(492, 18)
        Me.CmbMerk.Name = "CmbMerk"
        Me.CmbMerk.Size = New System.Drawing.Size(128, 21)
        Me.CmbMerk.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(422, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Merk Barang"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(217, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 13)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "Jenis Barang"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Stock Owner"
        '
        'CmbKat
        '
        Me.CmbKat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKat.FormattingEnabled = True
        Me.CmbKat.Location = New System.Drawing.Point(676, 18)
        Me.CmbKat.Name = "CmbKat"
        Me.CmbKat.Size = New System.Drawing.Size(128, 21)
        Me.CmbKat.TabIndex = 4
        '
        'TxtHJual
        '
        Me.TxtHJual.Location = New System.Drawing.Point(84, 209)
        Me.TxtHJual.MaxLength = 12
        Me.TxtHJual.Name = "TxtHJual"
        Me.TxtHJual.Size = New System.Drawing.Size(92, 21)
        Me.TxtHJual.TabIndex = 14
        Me.TxtHJual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 212)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Harga Jual"
        '
        'TxtHBeli2
        '
        Me.TxtHBeli2.Location = New System.Drawing.Point(194, 159)
        Me.TxtHBeli2.MaxLength = 12
        Me.TxtHBeli2.Name = "TxtHBeli2"
        Me.TxtHBeli2.ReadOnly = True
        Me.TxtHBeli2.Size = New System.Drawing.Size(92, 21)
        Me.TxtHBeli2.TabIndex = 6
        Me.TxtHBeli2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(625, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Kategori"
        '
        'TxtSatuan
        '
        Me.TxtSatuan.Location = New System.Drawing.Point(84, 185)
        Me.TxtSatuan.MaxLength = 15
        Me.TxtSatuan.Name = "TxtSatuan"
        Me.TxtSatuan.Size = New System.Drawing.Size(92, 21)
        Me.TxtSatuan.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Kode Barang"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 188)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Satuan"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ChkKolom)
        Me.GroupBox3.Controls.Add(Me.BtnCetak)
        Me.GroupBox3.Controls.Add(Me.Tgl2)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Tgl1)
        Me.GroupBox3.Controls.Add(Me.ChkTgl)
        Me.GroupBox3.Controls.Add(Me.BtnCari)
        Me.GroupBox3.Controls.Add(Me.TxtValue)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.CmbKolom)
        Me.GroupBox3.Controls.Add(Me.LvBarang)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 309)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(941, 274)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display Data Barang"
        '
        'ChkKolom
        '
        Me.ChkKolom.AutoSize = True
        Me.ChkKolom.Location = New System.Drawing.Point(459, 252)
        Me.ChkKolom.Name = "ChkKolom"
        Me.ChkKolom.Size = New System.Drawing.Size(54, 17)
        Me.ChkKolom.TabIndex = 27
        Me.ChkKolom.Text = "Kolom"
        Me.ChkKolom.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(872, 248)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(65, 23)
        Me.BtnCetak.TabIndex = 26
        Me.BtnCetak.Text = "Ce&tak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'Tgl2
        '
        Me.Tgl2.CustomFormat = "dddd, dd MMMM yyyy"
        Me.Tgl2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl2.Location = New System.Drawing.Point(279, 249)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(174, 21)
        Me.Tgl2.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(253, 253)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "s/d"
        '
        'Tgl1
        '
        Me.Tgl1.CustomFormat = "dddd, dd MMMM yyyy"
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(75, 249)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(174, 21)
        Me.Tgl1.TabIndex = 21
        '
        'ChkTgl
        '
        Me.ChkTgl.AutoSize = True
        Me.ChkTgl.Location = New System.Drawing.Point(5, 252)
        Me.ChkTgl.Name = "ChkTgl"
        Me.ChkTgl.Size = New System.Drawing.Size(69, 17)
        Me.ChkTgl.TabIndex = 20
        Me.ChkTgl.Text = "Tgl Input"
        Me.ChkTgl.UseVisualStyleBackColor = True
        '
        'BtnCari
        '
        Me.BtnCari.Location = New System.Drawing.Point(808, 248)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(65, 23)
        Me.BtnCari.TabIndex = 25
        Me.BtnCari.Text = "&Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        '
        'TxtValue
        '
        Me.TxtValue.Location = New System.Drawing.Point(687, 249)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(118, 21)
        Me.TxtValue.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(648, 253)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Value"
        '
        'CmbKolom
        '
        Me.CmbKolom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKolom.FormattingEnabled = True
        Me.CmbKolom.Location = New System.Drawing.Point(516, 249)
        Me.CmbKolom.Name = "CmbKolom"
        Me.CmbKolom.Size = New System.Drawing.Size(121, 21)
        Me.CmbKolom.TabIndex = 23
        '
        'LvBarang
        '
        Me.LvBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader8, Me.ColumnHeader10, Me.ColumnHeader17, Me.ColumnHeader23, Me.ColumnHeader18, Me.ColumnHeader26, Me.ColumnHeader19, Me.ColumnHeader27, Me.ColumnHeader20, Me.ColumnHeader28, Me.ColumnHeader21, Me.ColumnHeader29, Me.ColumnHeader22, Me.ColumnHeader24, Me.ColumnHeader9, Me.ColumnHeader12, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader11, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader30, Me.ColumnHeader25, Me.ColumnHeader31})
        Me.LvBarang.FullRowSelect = True
        Me.LvBarang.GridLines = True
        Me.LvBarang.Location = New System.Drawing.Point(5, 15)
        Me.LvBarang.Name = "LvBarang"
        Me.LvBarang.Size = New System.Drawing.Size(931, 232)
        Me.LvBarang.TabIndex = 14
        Me.LvBarang.UseCompatibleStateImageBehavior = False
        Me.LvBarang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "SO"
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Jenis"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Merk"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kategori"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kode Barang"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "H.Beli"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "H.Jual"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 70
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "H.Beli Awal"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 70
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "PPn"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 50
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Disc1"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 50
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Rp Disc1"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader26.Width = 80
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Disc2"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 50
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Rp Disc2"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader27.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Disc3"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 50
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Rp Disc3"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Disc4"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 50
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Rp Disc4"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader29.Width = 80
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "H.Beli Bersih"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader22.Width = 80
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "H.Beli PPn"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode Modal"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Kode Supplier"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Nama"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Satuan"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 50
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Stock"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 50
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Aktif"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Tgl Input"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 120
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Tgl Update"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 120
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Garansi"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Garansi Baterai"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 100
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Bonus"
        Me.ColumnHeader25.Width = 200
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Modal NV"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader31.Width = 80
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnKeluar)
        Me.GroupBox2.Controls.Add(Me.BtnBersih)
        Me.GroupBox2.Controls.Add(Me.BtnHapus)
        Me.GroupBox2.Controls.Add(Me.BtnSimpan)
        Me.GroupBox2.Location = New System.Drawing.Point(837, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(116, 142)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        '
        'BtnKeluar
        '
        Me.BtnKeluar.Location = New System.Drawing.Point(8, 100)
        Me.BtnKeluar.Name = "BtnKeluar"
        Me.BtnKeluar.Size = New System.Drawing.Size(101, 29)
        Me.BtnKeluar.TabIndex = 22
        Me.BtnKeluar.Text = "&Keluar"
        Me.BtnKeluar.UseVisualStyleBackColor = True
        '
        'BtnBersih
        '
        Me.BtnBersih.Location = New System.Drawing.Point(8, 72)
        Me.BtnBersih.Name = "BtnBersih"
        Me.BtnBersih.Size = New System.Drawing.Size(101, 29)
        Me.BtnBersih.TabIndex = 21
        Me.BtnBersih.Text = "&Bersihkan Form"
        Me.BtnBersih.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(8, 44)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(101, 29)
        Me.BtnHapus.TabIndex = 20
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(8, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(101, 29)
        Me.BtnSimpan.TabIndex = 19
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Master_Barang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 591)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.Name = "Master_Barang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Master Data Barang **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
