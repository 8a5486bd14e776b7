Partial Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtHP = New System.Windows.Forms.TextBox
        Me.TglLahir = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtKota = New System.Windows.Forms.TextBox
        Me.TxtAlamat = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtAcc = New System.Windows.Forms.TextBox
        Me.CmbJCust = New System.Windows.Forms.ComboBox
        Me.CmbJTrans = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TglJT = New System.Windows.Forms.DateTimePicker
        Me.CmbJT = New System.Windows.Forms.ComboBox
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtNamaCust = New System.Windows.Forms.TextBox
        Me.TxtKdCust = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtSubJumlah = New System.Windows.Forms.TextBox
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader41 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader44 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TxtDiscN = New System.Windows.Forms.TextBox
        Me.ChkDisc = New System.Windows.Forms.CheckBox
        Me.CmbGCB = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtUrut = New System.Windows.Forms.TextBox
        Me.TxtScan = New System.Windows.Forms.TextBox
        Me.CmbSales = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtNominal = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtCharge = New System.Windows.Forms.TextBox
        Me.LCB = New System.Windows.Forms.ListView
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label20 = New System.Windows.Forms.Label
        Me.CmbCB = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtCBJlh = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtPDiskon = New System.Windows.Forms.TextBox
        Me.TxtHDiskon = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtKet = New System.Windows.Forms.TextBox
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
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtJlh = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtHJual = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtStock = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtNamaBarang = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.LJual = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader40 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader52 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtNFBeli = New System.Windows.Forms.TextBox
        Me.LDummy = New System.Windows.Forms.ListView
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.LCustomer = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader45 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader46 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader47 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader48 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.PQRCode = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PQRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtHP)
        Me.GroupBox1.Controls.Add(Me.TglLahir)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.TxtKota)
        Me.GroupBox1.Controls.Add(Me.TxtAlamat)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TxtAcc)
        Me.GroupBox1.Controls.Add(Me.CmbJCust)
        Me.GroupBox1.Controls.Add(Me.CmbJTrans)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TglJT)
        Me.GroupBox1.Controls.Add(Me.CmbJT)
        Me.GroupBox1.Controls.Add(Me.TglFaktur)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtNoFaktur)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TxtNamaCust)
        Me.GroupBox1.Controls.Add(Me.TxtKdCust)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(913, 144)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Penjualan"
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHP.Location = New System.Drawing.Point(768, 78)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.Size = New System.Drawing.Size(118, 23)
        Me.TxtHP.TabIndex = 1006
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TglLahir
        '
        Me.TglLahir.CustomFormat = "dd-MMM-yyyy"
        Me.TglLahir.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TglLahir.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglLahir.Location = New System.Drawing.Point(646, 78)
        Me.TglLahir.Name = "TglLahir"
        Me.TglLahir.Size = New System.Drawing.Size(118, 23)
        Me.TglLahir.TabIndex = 1005
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(561, 82)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 16)
        Me.Label16.TabIndex = 1004
        Me.Label16.Text = "Tgl Lahir/HP"
        '
        'TxtKota
        '
        Me.TxtKota.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKota.Location = New System.Drawing.Point(431, 78)
        Me.TxtKota.MaxLength = 50
        Me.TxtKota.Name = "TxtKota"
        Me.TxtKota.Size = New System.Drawing.Size(118, 23)
        Me.TxtKota.TabIndex = 1003
        Me.TxtKota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAlamat
        '
        Me.TxtAlamat.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAlamat.Location = New System.Drawing.Point(107, 78)
        Me.TxtAlamat.MaxLength = 100
        Me.TxtAlamat.Name = "TxtAlamat"
        Me.TxtAlamat.Size = New System.Drawing.Size(322, 23)
        Me.TxtAlamat.TabIndex = 1002
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 16)
        Me.Label5.TabIndex = 1001
        Me.Label5.Text = "Alamat / Kota"
        '
        'TxtAcc
        '
        Me.TxtAcc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAcc.Location = New System.Drawing.Point(674, 50)
        Me.TxtAcc.MaxLength = 15
        Me.TxtAcc.Name = "TxtAcc"
        Me.TxtAcc.ReadOnly = True
        Me.TxtAcc.Size = New System.Drawing.Size(103, 23)
        Me.TxtAcc.TabIndex = 1000
        Me.TxtAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbJCust
        '
        Me.CmbJCust.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJCust.FormattingEnabled = True
        Me.CmbJCust.Location = New System.Drawing.Point(107, 50)
        Me.CmbJCust.Name = "CmbJCust"
        Me.CmbJCust.Size = New System.Drawing.Size(120, 24)
        Me.CmbJCust.TabIndex = 3
        '
        'CmbJTrans
        '
        Me.CmbJTrans.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJTrans.FormattingEnabled = True
        Me.CmbJTrans.Location = New System.Drawing.Point(436, 22)
        Me.CmbJTrans.Name = "CmbJTrans"
        Me.CmbJTrans.Size = New System.Drawing.Size(82, 24)
        Me.CmbJTrans.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(335, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Jenis Transaksi"
        '
        'TglJT
        '
        Me.TglJT.Enabled = False
        Me.TglJT.Location = New System.Drawing.Point(174, 105)
        Me.TglJT.Name = "TglJT"
        Me.TglJT.Size = New System.Drawing.Size(206, 23)
        Me.TglJT.TabIndex = 30
        '
        'CmbJT
        '
        Me.CmbJT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJT.FormattingEnabled = True
        Me.CmbJT.Location = New System.Drawing.Point(107, 105)
        Me.CmbJT.Name = "CmbJT"
        Me.CmbJT.Size = New System.Drawing.Size(61, 24)
        Me.CmbJT.TabIndex = 13
        '
        'TglFaktur
        '
        Me.TglFaktur.Location = New System.Drawing.Point(107, 22)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(224, 23)
        Me.TglFaktur.TabIndex = 100
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(530, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Nomor Faktur"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Jatuh Tempo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Tanggal"
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(622, 22)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.Size = New System.Drawing.Size(155, 23)
        Me.TxtNoFaktur.TabIndex = 999
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Customer"
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(350, 50)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.Size = New System.Drawing.Size(322, 23)
        Me.TxtNamaCust.TabIndex = 5
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(230, 50)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 4
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtSubJumlah)
        Me.GroupBox2.Controls.Add(Me.LBarang)
        Me.GroupBox2.Controls.Add(Me.TxtDiscN)
        Me.GroupBox2.Controls.Add(Me.ChkDisc)
        Me.GroupBox2.Controls.Add(Me.CmbGCB)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.TxtUrut)
        Me.GroupBox2.Controls.Add(Me.TxtScan)
        Me.GroupBox2.Controls.Add(Me.CmbSales)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TxtNominal)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.TxtCharge)
        Me.GroupBox2.Controls.Add(Me.LCB)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.CmbCB)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TxtCBJlh)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.TxtPDiskon)
        Me.GroupBox2.Controls.Add(Me.TxtHDiskon)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.TxtKet)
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
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.TxtTotal)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TxtJlh)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TxtHJual)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TxtStock)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.TxtNamaBarang)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.TxtKdBarang)
        Me.GroupBox2.Controls.Add(Me.LJual)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 153)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(913, 367)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Items"
        '
        'TxtSubJumlah
        '
        Me.TxtSubJumlah.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSubJumlah.Location = New System.Drawing.Point(740, 240)
        Me.TxtSubJumlah.MaxLength = 30
        Me.TxtSubJumlah.Name = "TxtSubJumlah"
        Me.TxtSubJumlah.ReadOnly = True
        Me.TxtSubJumlah.Size = New System.Drawing.Size(32, 22)
        Me.TxtSubJumlah.TabIndex = 1009
        Me.TxtSubJumlah.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader25, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader41, Me.ColumnHeader44})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.Location = New System.Drawing.Point(19, 120)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(880, 112)
        Me.LBarang.TabIndex = 172
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "SO"
        Me.ColumnHeader18.Width = 76
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Jenis"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 68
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
        'TxtDiscN
        '
        Me.TxtDiscN.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiscN.Location = New System.Drawing.Point(819, 60)
        Me.TxtDiscN.MaxLength = 6
        Me.TxtDiscN.Name = "TxtDiscN"
        Me.TxtDiscN.Size = New System.Drawing.Size(88, 22)
        Me.TxtDiscN.TabIndex = 1008
        Me.TxtDiscN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ChkDisc
        '
        Me.ChkDisc.AutoSize = True
        Me.ChkDisc.Location = New System.Drawing.Point(716, 61)
        Me.ChkDisc.Name = "ChkDisc"
        Me.ChkDisc.Size = New System.Drawing.Size(100, 20)
        Me.ChkDisc.TabIndex = 1007
        Me.ChkDisc.Text = "Disc Nominal"
        Me.ChkDisc.UseVisualStyleBackColor = True
        '
        'CmbGCB
        '
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = True
        Me.CmbGCB.Location = New System.Drawing.Point(86, 263)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(172, 24)
        Me.CmbGCB.TabIndex = 1005
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 266)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(61, 16)
        Me.Label27.TabIndex = 1006
        Me.Label27.Text = "Group CB"
        '
        'TxtUrut
        '
        Me.TxtUrut.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrut.Location = New System.Drawing.Point(666, 60)
        Me.TxtUrut.MaxLength = 4
        Me.TxtUrut.Name = "TxtUrut"
        Me.TxtUrut.ReadOnly = True
        Me.TxtUrut.Size = New System.Drawing.Size(41, 22)
        Me.TxtUrut.TabIndex = 1004
        Me.TxtUrut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtScan
        '
        Me.TxtScan.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtScan.Location = New System.Drawing.Point(380, 36)
        Me.TxtScan.MaxLength = 30
        Me.TxtScan.Name = "TxtScan"
        Me.TxtScan.Size = New System.Drawing.Size(61, 22)
        Me.TxtScan.TabIndex = 1003
        Me.TxtScan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbSales
        '
        Me.CmbSales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSales.FormattingEnabled = True
        Me.CmbSales.Location = New System.Drawing.Point(46, 59)
        Me.CmbSales.Name = "CmbSales"
        Me.CmbSales.Size = New System.Drawing.Size(103, 24)
        Me.CmbSales.TabIndex = 188
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 16)
        Me.Label11.TabIndex = 189
        Me.Label11.Text = "Sales"
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(637, 287)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(97, 21)
        Me.Label25.TabIndex = 186
        Me.Label25.Text = "Diskon Nominal"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtNominal
        '
        Me.TxtNominal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNominal.Location = New System.Drawing.Point(740, 286)
        Me.TxtNominal.MaxLength = 8
        Me.TxtNominal.Name = "TxtNominal"
        Me.TxtNominal.Size = New System.Drawing.Size(139, 22)
        Me.TxtNominal.TabIndex = 187
        Me.TxtNominal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 343)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 16)
        Me.Label21.TabIndex = 185
        Me.Label21.Text = "Charge Rp."
        '
        'TxtCharge
        '
        Me.TxtCharge.Location = New System.Drawing.Point(86, 340)
        Me.TxtCharge.MaxLength = 30
        Me.TxtCharge.Name = "TxtCharge"
        Me.TxtCharge.ReadOnly = True
        Me.TxtCharge.Size = New System.Drawing.Size(121, 23)
        Me.TxtCharge.TabIndex = 28
        Me.TxtCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LCB
        '
        Me.LCB.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader50, Me.ColumnHeader51})
        Me.LCB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCB.FullRowSelect = True
        Me.LCB.GridLines = True
        Me.LCB.Location = New System.Drawing.Point(260, 263)
        Me.LCB.Name = "LCB"
        Me.LCB.Size = New System.Drawing.Size(368, 99)
        Me.LCB.TabIndex = 183
        Me.LCB.UseCompatibleStateImageBehavior = False
        Me.LCB.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Cara Bayar"
        Me.ColumnHeader26.Width = 118
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Jumlah"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader27.Width = 84
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Charge"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 75
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Account"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 318)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 16)
        Me.Label20.TabIndex = 182
        Me.Label20.Text = "Jumlah"
        '
        'CmbCB
        '
        Me.CmbCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCB.FormattingEnabled = True
        Me.CmbCB.Location = New System.Drawing.Point(86, 289)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(172, 24)
        Me.CmbCB.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 292)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.TabIndex = 180
        Me.Label8.Text = "Cara Bayar"
        '
        'TxtCBJlh
        '
        Me.TxtCBJlh.Location = New System.Drawing.Point(86, 315)
        Me.TxtCBJlh.MaxLength = 30
        Me.TxtCBJlh.Name = "TxtCBJlh"
        Me.TxtCBJlh.Size = New System.Drawing.Size(121, 23)
        Me.TxtCBJlh.TabIndex = 27
        Me.TxtCBJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(637, 264)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 21)
        Me.Label18.TabIndex = 174
        Me.Label18.Text = "Diskon"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtPDiskon
        '
        Me.TxtPDiskon.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPDiskon.Location = New System.Drawing.Point(740, 263)
        Me.TxtPDiskon.MaxLength = 30
        Me.TxtPDiskon.Name = "TxtPDiskon"
        Me.TxtPDiskon.Size = New System.Drawing.Size(32, 22)
        Me.TxtPDiskon.TabIndex = 23
        Me.TxtPDiskon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHDiskon
        '
        Me.TxtHDiskon.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHDiskon.Location = New System.Drawing.Point(773, 263)
        Me.TxtHDiskon.MaxLength = 30
        Me.TxtHDiskon.Name = "TxtHDiskon"
        Me.TxtHDiskon.ReadOnly = True
        Me.TxtHDiskon.Size = New System.Drawing.Size(106, 22)
        Me.TxtHDiskon.TabIndex = 176
        Me.TxtHDiskon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 241)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 16)
        Me.Label19.TabIndex = 178
        Me.Label19.Text = "Keterangan"
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(86, 238)
        Me.TxtKet.MaxLength = 70
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(542, 23)
        Me.TxtKet.TabIndex = 25
        '
        'TxtGrandTotal
        '
        Me.TxtGrandTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGrandTotal.Location = New System.Drawing.Point(740, 333)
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
        Me.Label15.Location = New System.Drawing.Point(637, 334)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 21)
        Me.Label15.TabIndex = 170
        Me.Label15.Text = "Grand Total"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkPPn
        '
        Me.ChkPPn.AutoSize = True
        Me.ChkPPn.Enabled = False
        Me.ChkPPn.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPPn.Location = New System.Drawing.Point(740, 313)
        Me.ChkPPn.Name = "ChkPPn"
        Me.ChkPPn.Size = New System.Drawing.Size(15, 14)
        Me.ChkPPn.TabIndex = 24
        Me.ChkPPn.UseVisualStyleBackColor = True
        '
        'TxtPPn
        '
        Me.TxtPPn.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPPn.Location = New System.Drawing.Point(758, 309)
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
        Me.Label14.Location = New System.Drawing.Point(637, 310)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 21)
        Me.Label14.TabIndex = 167
        Me.Label14.Text = "PPN"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSubTotal
        '
        Me.TxtSubTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSubTotal.Location = New System.Drawing.Point(773, 240)
        Me.TxtSubTotal.MaxLength = 30
        Me.TxtSubTotal.Name = "TxtSubTotal"
        Me.TxtSubTotal.ReadOnly = True
        Me.TxtSubTotal.Size = New System.Drawing.Size(106, 22)
        Me.TxtSubTotal.TabIndex = 166
        Me.TxtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(637, 241)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(97, 21)
        Me.Label13.TabIndex = 165
        Me.Label13.Text = "Sub Total"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDisc44
        '
        Me.TxtDisc44.Enabled = False
        Me.TxtDisc44.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc44.Location = New System.Drawing.Point(604, 60)
        Me.TxtDisc44.MaxLength = 15
        Me.TxtDisc44.Name = "TxtDisc44"
        Me.TxtDisc44.ReadOnly = True
        Me.TxtDisc44.Size = New System.Drawing.Size(60, 22)
        Me.TxtDisc44.TabIndex = 163
        Me.TxtDisc44.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc33
        '
        Me.TxtDisc33.Enabled = False
        Me.TxtDisc33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc33.Location = New System.Drawing.Point(487, 60)
        Me.TxtDisc33.MaxLength = 15
        Me.TxtDisc33.Name = "TxtDisc33"
        Me.TxtDisc33.ReadOnly = True
        Me.TxtDisc33.Size = New System.Drawing.Size(60, 22)
        Me.TxtDisc33.TabIndex = 162
        Me.TxtDisc33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc22
        '
        Me.TxtDisc22.Enabled = False
        Me.TxtDisc22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc22.Location = New System.Drawing.Point(370, 60)
        Me.TxtDisc22.MaxLength = 15
        Me.TxtDisc22.Name = "TxtDisc22"
        Me.TxtDisc22.ReadOnly = True
        Me.TxtDisc22.Size = New System.Drawing.Size(60, 22)
        Me.TxtDisc22.TabIndex = 161
        Me.TxtDisc22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc11
        '
        Me.TxtDisc11.Enabled = False
        Me.TxtDisc11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc11.Location = New System.Drawing.Point(253, 60)
        Me.TxtDisc11.MaxLength = 15
        Me.TxtDisc11.Name = "TxtDisc11"
        Me.TxtDisc11.ReadOnly = True
        Me.TxtDisc11.Size = New System.Drawing.Size(60, 22)
        Me.TxtDisc11.TabIndex = 160
        Me.TxtDisc11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(583, 63)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(19, 14)
        Me.Label33.TabIndex = 158
        Me.Label33.Text = "%"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(466, 63)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(19, 14)
        Me.Label32.TabIndex = 157
        Me.Label32.Text = "%"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(349, 63)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(19, 14)
        Me.Label31.TabIndex = 156
        Me.Label31.Text = "%"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(231, 63)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(19, 14)
        Me.Label30.TabIndex = 155
        Me.Label30.Text = "%"
        '
        'TxtDisc4
        '
        Me.TxtDisc4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc4.Location = New System.Drawing.Point(550, 60)
        Me.TxtDisc4.MaxLength = 4
        Me.TxtDisc4.Name = "TxtDisc4"
        Me.TxtDisc4.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc4.TabIndex = 22
        Me.TxtDisc4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc3
        '
        Me.TxtDisc3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc3.Location = New System.Drawing.Point(433, 60)
        Me.TxtDisc3.MaxLength = 4
        Me.TxtDisc3.Name = "TxtDisc3"
        Me.TxtDisc3.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc3.TabIndex = 21
        Me.TxtDisc3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc2
        '
        Me.TxtDisc2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc2.Location = New System.Drawing.Point(316, 60)
        Me.TxtDisc2.MaxLength = 4
        Me.TxtDisc2.Name = "TxtDisc2"
        Me.TxtDisc2.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc2.TabIndex = 20
        Me.TxtDisc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc1
        '
        Me.TxtDisc1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc1.Location = New System.Drawing.Point(198, 60)
        Me.TxtDisc1.MaxLength = 4
        Me.TxtDisc1.Name = "TxtDisc1"
        Me.TxtDisc1.Size = New System.Drawing.Size(33, 22)
        Me.TxtDisc1.TabIndex = 19
        Me.TxtDisc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(152, 63)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(42, 14)
        Me.Label26.TabIndex = 159
        Me.Label26.Text = "Diskon"
        '
        'TxtTotal
        '
        Me.TxtTotal.Enabled = False
        Me.TxtTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(800, 36)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(107, 22)
        Me.TxtTotal.TabIndex = 122
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(800, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 18)
        Me.Label12.TabIndex = 121
        Me.Label12.Text = "Total"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtJlh
        '
        Me.TxtJlh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJlh.Location = New System.Drawing.Point(746, 36)
        Me.TxtJlh.MaxLength = 6
        Me.TxtJlh.Name = "TxtJlh"
        Me.TxtJlh.Size = New System.Drawing.Size(52, 22)
        Me.TxtJlh.TabIndex = 18
        Me.TxtJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(746, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 18)
        Me.Label10.TabIndex = 119
        Me.Label10.Text = "Jumlah"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHJual
        '
        Me.TxtHJual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHJual.Location = New System.Drawing.Point(656, 36)
        Me.TxtHJual.MaxLength = 10
        Me.TxtHJual.Name = "TxtHJual"
        Me.TxtHJual.ReadOnly = True
        Me.TxtHJual.Size = New System.Drawing.Size(88, 22)
        Me.TxtHJual.TabIndex = 17
        Me.TxtHJual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(656, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 18)
        Me.Label9.TabIndex = 117
        Me.Label9.Text = "H.Jual"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtStock
        '
        Me.TxtStock.Enabled = False
        Me.TxtStock.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStock.Location = New System.Drawing.Point(609, 36)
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
        Me.Label17.Location = New System.Drawing.Point(609, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 18)
        Me.Label17.TabIndex = 113
        Me.Label17.Text = "Stock"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNamaBarang
        '
        Me.TxtNamaBarang.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaBarang.Location = New System.Drawing.Point(7, 36)
        Me.TxtNamaBarang.MaxLength = 60
        Me.TxtNamaBarang.Name = "TxtNamaBarang"
        Me.TxtNamaBarang.ReadOnly = True
        Me.TxtNamaBarang.Size = New System.Drawing.Size(371, 22)
        Me.TxtNamaBarang.TabIndex = 16
        Me.TxtNamaBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 17)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(601, 18)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Barang"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdBarang.Location = New System.Drawing.Point(443, 36)
        Me.TxtKdBarang.MaxLength = 30
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(164, 22)
        Me.TxtKdBarang.TabIndex = 15
        Me.TxtKdBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LJual
        '
        Me.LJual.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader5, Me.ColumnHeader40, Me.ColumnHeader43, Me.ColumnHeader52})
        Me.LJual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJual.FullRowSelect = True
        Me.LJual.GridLines = True
        Me.LJual.Location = New System.Drawing.Point(7, 84)
        Me.LJual.Name = "LJual"
        Me.LJual.Size = New System.Drawing.Size(900, 153)
        Me.LJual.TabIndex = 164
        Me.LJual.UseCompatibleStateImageBehavior = False
        Me.LJual.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Barang"
        Me.ColumnHeader3.Width = 445
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kode Barang"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 141
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "H.Jual"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 87
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Jumlah"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Total"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 128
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
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Sales"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "NF_Pembelian"
        Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader40.Width = 100
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "Urut"
        Me.ColumnHeader43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader43.Width = 0
        '
        'ColumnHeader52
        '
        Me.ColumnHeader52.Text = "Disc Nominal"
        Me.ColumnHeader52.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader52.Width = 80
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(928, 573)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 16)
        Me.Label1.TabIndex = 1002
        Me.Label1.Text = "NF Pembelian"
        Me.Label1.Visible = False
        '
        'TxtNFBeli
        '
        Me.TxtNFBeli.Location = New System.Drawing.Point(931, 592)
        Me.TxtNFBeli.MaxLength = 15
        Me.TxtNFBeli.Name = "TxtNFBeli"
        Me.TxtNFBeli.ReadOnly = True
        Me.TxtNFBeli.Size = New System.Drawing.Size(107, 23)
        Me.TxtNFBeli.TabIndex = 1001
        Me.TxtNFBeli.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtNFBeli.Visible = False
        '
        'LDummy
        '
        Me.LDummy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader6, Me.ColumnHeader23, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader42})
        Me.LDummy.FullRowSelect = True
        Me.LDummy.GridLines = True
        Me.LDummy.Location = New System.Drawing.Point(1158, 221)
        Me.LDummy.Name = "LDummy"
        Me.LDummy.Size = New System.Drawing.Size(773, 128)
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
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Merk"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kategori"
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Kode Barang"
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Kode Modal"
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Kode Supp"
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Jlh"
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "NF_Pembelian"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnCetak)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(931, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(143, 185)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(9, 144)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(125, 32)
        Me.BtnExit.TabIndex = 34
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(9, 112)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(125, 32)
        Me.BtnRefresh.TabIndex = 33
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(9, 80)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(125, 32)
        Me.BtnCetak.TabIndex = 32
        Me.BtnCetak.Text = "&Cetak Ulang Faktur"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(9, 48)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(125, 32)
        Me.BtnHapus.TabIndex = 31
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(9, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(125, 32)
        Me.BtnSimpan.TabIndex = 30
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'LCustomer
        '
        Me.LCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader24, Me.ColumnHeader45, Me.ColumnHeader46, Me.ColumnHeader30, Me.ColumnHeader47, Me.ColumnHeader48})
        Me.LCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCustomer.FullRowSelect = True
        Me.LCustomer.GridLines = True
        Me.LCustomer.Location = New System.Drawing.Point(1158, 68)
        Me.LCustomer.Name = "LCustomer"
        Me.LCustomer.Size = New System.Drawing.Size(700, 147)
        Me.LCustomer.TabIndex = 35
        Me.LCustomer.UseCompatibleStateImageBehavior = False
        Me.LCustomer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kategori"
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kode Customer"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 92
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Nama"
        Me.ColumnHeader24.Width = 214
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "Alamat"
        Me.ColumnHeader45.Width = 231
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "No HP"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader46.Width = 112
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Kode Acc"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 62
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "Kota"
        Me.ColumnHeader47.Width = 0
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "Tgl Lahir"
        Me.ColumnHeader48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader48.Width = 0
        '
        'PQRCode
        '
        Me.PQRCode.Location = New System.Drawing.Point(1158, 12)
        Me.PQRCode.Name = "PQRCode"
        Me.PQRCode.Size = New System.Drawing.Size(47, 50)
        Me.PQRCode.TabIndex = 175
        Me.PQRCode.TabStop = False
        Me.PQRCode.Visible = False
        '
        'Penjualan_Inden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 533)
        Me.Controls.Add(Me.PQRCode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtNFBeli)
        Me.Controls.Add(Me.LCustomer)
        Me.Controls.Add(Me.LDummy)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Penjualan_Inden"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Transaksi Penjualan Inden **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PQRCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
