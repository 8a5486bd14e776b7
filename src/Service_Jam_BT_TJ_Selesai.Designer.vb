<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_BT_TJ_Selesai
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.CmbGCB = New System.Windows.Forms.ComboBox()
        Me.TxtTSisa = New System.Windows.Forms.TextBox()
        Me.LvService = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TxtBayar = New System.Windows.Forms.TextBox()
        Me.TxtKategori = New System.Windows.Forms.TextBox()
        Me.TxtCharge = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TxtTeknisi = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TxtHP = New System.Windows.Forms.TextBox()
        Me.TxtNilai = New System.Windows.Forms.TextBox()
        Me.TxtNamaCust = New System.Windows.Forms.TextBox()
        Me.TxtKdCust = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtNoTrace = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LCB = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TxtTBJ = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CmbCB = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TxtCBJlh = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TxtKet = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LvJam = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TxtTotalBJ = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtSTJasa = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtSTBarang = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LJual = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lstDevices = New System.Windows.Forms.ListBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Preview = New System.Windows.Forms.PictureBox()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.picCapture = New System.Windows.Forms.PictureBox()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.LvFoto = New System.Windows.Forms.ListView()
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BtnStop = New System.Windows.Forms.Button()
        Me.BtnCapture = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.BtnHapus = New System.Windows.Forms.Button()
        Me.BtnSimpan = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker()
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TglSelesai = New System.Windows.Forms.DateTimePicker()
        Me.TglAmbil = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmbHilang = New System.Windows.Forms.ComboBox()
        Me.ChkAmbil = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtPenerima = New System.Windows.Forms.TextBox()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(309, 230)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 16)
        Me.Label40.TabIndex = 1055
        Me.Label40.Text = "Total"
        '
        'TxtTotal
        '
        Me.TxtTotal.Location = New System.Drawing.Point(350, 226)
        Me.TxtTotal.MaxLength = 30
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(127, 23)
        Me.TxtTotal.TabIndex = WM_CAP_EDIT_COPY
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbGCB
        '
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = True
        Me.CmbGCB.Location = New System.Drawing.Point(399, 7)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(174, 24)
        Me.CmbGCB.TabIndex = 1046
        '
        'TxtTSisa
        '
        Me.TxtTSisa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTSisa.Location = New System.Drawing.Point(156, 58)
        Me.TxtTSisa.MaxLength = 15
        Me.TxtTSisa.Name = "TxtTSisa"
        Me.TxtTSisa.ReadOnly = True
        Me.TxtTSisa.Size = New System.Drawing.Size(143, 23)
        Me.TxtTSisa.TabIndex = 1053
        Me.TxtTSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LvService
        '
        Me.LvService.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader6, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader21})
        Me.LvService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvService.FullRowSelect = True
        Me.LvService.GridLines = True
        Me.LvService.Location = New System.Drawing.Point(12, 12)
        Me.LvService.Name = "LvService"
        Me.LvService.Size = New System.Drawing.Size(744, 147)
        Me.LvService.TabIndex = 2086
        Me.LvService.UseCompatibleStateImageBehavior = False
        Me.LvService.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No Faktur"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tanggal"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Customer"
        Me.ColumnHeader3.Width = 250
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Total"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Teknisi"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Keterangan"
        Me.ColumnHeader5.Width = 320
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Nota Hilang"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 0
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(327, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 16)
        Me.Label36.TabIndex = 1047
        Me.Label36.Text = "Group CB"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(11, 59)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(143, 20)
        Me.Label33.TabIndex = 1052
        Me.Label33.Text = "Sisa Pembayaran"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(527, 87)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 16)
        Me.Label37.TabIndex = 1045
        Me.Label37.Text = "Charge Rp."
        '
        'TxtBayar
        '
        Me.TxtBayar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBayar.Location = New System.Drawing.Point(156, 32)
        Me.TxtBayar.MaxLength = 15
        Me.TxtBayar.Name = "TxtBayar"
        Me.TxtBayar.ReadOnly = True
        Me.TxtBayar.Size = New System.Drawing.Size(143, 23)
        Me.TxtBayar.TabIndex = 1051
        Me.TxtBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtKategori
        '
        Me.TxtKategori.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKategori.Location = New System.Drawing.Point(118, 13)
        Me.TxtKategori.MaxLength = 15
        Me.TxtKategori.Name = "TxtKategori"
        Me.TxtKategori.ReadOnly = True
        Me.TxtKategori.Size = New System.Drawing.Size(111, 23)
        Me.TxtKategori.TabIndex = 2080
        Me.TxtKategori.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtCharge
        '
        Me.TxtCharge.Location = New System.Drawing.Point(601, 84)
        Me.TxtCharge.MaxLength = 30
        Me.TxtCharge.Name = "TxtCharge"
        Me.TxtCharge.ReadOnly = True
        Me.TxtCharge.Size = New System.Drawing.Size(125, 23)
        Me.TxtCharge.TabIndex = 1041
        Me.TxtCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 2079
        Me.Label5.Text = "Nomor HP"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TxtKategori)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TxtTeknisi)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.TxtHP)
        Me.TabPage1.Controls.Add(Me.TxtNilai)
        Me.TabPage1.Controls.Add(Me.TxtNamaCust)
        Me.TabPage1.Controls.Add(Me.TxtKdCust)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(740, 256)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Customer"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TxtTeknisi
        '
        Me.TxtTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTeknisi.Location = New System.Drawing.Point(118, 91)
        Me.TxtTeknisi.MaxLength = 70
        Me.TxtTeknisi.Name = "TxtTeknisi"
        Me.TxtTeknisi.ReadOnly = True
        Me.TxtTeknisi.Size = New System.Drawing.Size(160, 23)
        Me.TxtTeknisi.TabIndex = 2078
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 2011
        Me.Label4.Text = "Kode Customer"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 2043
        Me.Label13.Text = "Teknisi"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 2077
        Me.Label3.Text = "Total Service"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(15, 42)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 16)
        Me.Label34.TabIndex = 2021
        Me.Label34.Text = "Nama"
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHP.Location = New System.Drawing.Point(118, 65)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.ReadOnly = True
        Me.TxtHP.Size = New System.Drawing.Size(111, 23)
        Me.TxtHP.TabIndex = 5
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNilai
        '
        Me.TxtNilai.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNilai.Location = New System.Drawing.Point(118, 118)
        Me.TxtNilai.MaxLength = 70
        Me.TxtNilai.Name = "TxtNilai"
        Me.TxtNilai.ReadOnly = True
        Me.TxtNilai.Size = New System.Drawing.Size(120, 23)
        Me.TxtNilai.TabIndex = 8
        Me.TxtNilai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(118, 39)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.ReadOnly = True
        Me.TxtNamaCust.Size = New System.Drawing.Size(275, 23)
        Me.TxtNamaCust.TabIndex = 4
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(233, 13)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.ReadOnly = True
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 5
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtKdCust.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.TxtNoTrace)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.TxtTotal)
        Me.TabPage2.Controls.Add(Me.CmbGCB)
        Me.TabPage2.Controls.Add(Me.TxtTSisa)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.TxtBayar)
        Me.TabPage2.Controls.Add(Me.TxtCharge)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.LCB)
        Me.TabPage2.Controls.Add(Me.TxtTBJ)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.CmbCB)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.TxtCBJlh)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(740, 256)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Pembayaran"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(327, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 1059
        Me.Label9.Text = "No.Trace"
        '
        'TxtNoTrace
        '
        Me.TxtNoTrace.Location = New System.Drawing.Point(399, 59)
        Me.TxtNoTrace.MaxLength = 20
        Me.TxtNoTrace.Name = "TxtNoTrace"
        Me.TxtNoTrace.Size = New System.Drawing.Size(221, 23)
        Me.TxtNoTrace.TabIndex = 1058
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(11, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(143, 20)
        Me.Label31.TabIndex = 1050
        Me.Label31.Text = "Pembayaran"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LCB
        '
        Me.LCB.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader29, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader50, Me.ColumnHeader51, Me.ColumnHeader25})
        Me.LCB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCB.FullRowSelect = True
        Me.LCB.GridLines = True
        Me.LCB.Location = New System.Drawing.Point(14, 110)
        Me.LCB.Name = "LCB"
        Me.LCB.Size = New System.Drawing.Size(712, 114)
        Me.LCB.TabIndex = 1044
        Me.LCB.UseCompatibleStateImageBehavior = False
        Me.LCB.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Cara Bayar"
        Me.ColumnHeader7.Width = 334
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
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "No.Trace"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader25.Width = 100
        '
        'TxtTBJ
        '
        Me.TxtTBJ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTBJ.Location = New System.Drawing.Point(156, 6)
        Me.TxtTBJ.MaxLength = 15
        Me.TxtTBJ.Name = "TxtTBJ"
        Me.TxtTBJ.ReadOnly = True
        Me.TxtTBJ.Size = New System.Drawing.Size(143, 23)
        Me.TxtTBJ.TabIndex = 1049
        Me.TxtTBJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(327, 87)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 16)
        Me.Label38.TabIndex = 1043
        Me.Label38.Text = "Jumlah"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(11, 7)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(143, 20)
        Me.Label30.TabIndex = 1048
        Me.Label30.Text = "Total Nilai Service"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbCB
        '
        Me.CmbCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCB.FormattingEnabled = True
        Me.CmbCB.Location = New System.Drawing.Point(399, 33)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(221, 24)
        Me.CmbCB.TabIndex = 1039
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(327, 36)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 16)
        Me.Label39.TabIndex = 1042
        Me.Label39.Text = "Cara Bayar"
        '
        'TxtCBJlh
        '
        Me.TxtCBJlh.Location = New System.Drawing.Point(399, 84)
        Me.TxtCBJlh.MaxLength = 30
        Me.TxtCBJlh.Name = "TxtCBJlh"
        Me.TxtCBJlh.Size = New System.Drawing.Size(121, 23)
        Me.TxtCBJlh.TabIndex = 1040
        Me.TxtCBJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 189)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(748, 285)
        Me.TabControl1.TabIndex = 2092
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TxtKet)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.LvJam)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(740, 256)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Identitas Jam"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(87, 228)
        Me.TxtKet.MaxLength = 80
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.ReadOnly = True
        Me.TxtKet.Size = New System.Drawing.Size(404, 23)
        Me.TxtKet.TabIndex = 2075
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 231)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 16)
        Me.Label8.TabIndex = 2076
        Me.Label8.Text = "Keterangan"
        '
        'LvJam
        '
        Me.LvJam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader22})
        Me.LvJam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvJam.FullRowSelect = True
        Me.LvJam.GridLines = True
        Me.LvJam.Location = New System.Drawing.Point(4, 4)
        Me.LvJam.Name = "LvJam"
        Me.LvJam.Size = New System.Drawing.Size(732, 222)
        Me.LvJam.TabIndex = 19
        Me.LvJam.UseCompatibleStateImageBehavior = False
        Me.LvJam.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Kode Jenis"
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode Merk"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 120
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Kode Barang"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Warna Dial"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Jenis Tali"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Warna Tali"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 80
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Kondisi"
        Me.ColumnHeader14.Width = 300
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Permintaan"
        Me.ColumnHeader15.Width = 300
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Harga"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader22.Width = 80
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TxtTotalBJ)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.TxtSTJasa)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.TxtSTBarang)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.LJual)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(740, 256)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Barang & Jasa"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TxtTotalBJ
        '
        Me.TxtTotalBJ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalBJ.Location = New System.Drawing.Point(590, 4)
        Me.TxtTotalBJ.MaxLength = 15
        Me.TxtTotalBJ.Name = "TxtTotalBJ"
        Me.TxtTotalBJ.ReadOnly = True
        Me.TxtTotalBJ.Size = New System.Drawing.Size(115, 23)
        Me.TxtTotalBJ.TabIndex = 2032
        Me.TxtTotalBJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(502, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 16)
        Me.Label6.TabIndex = 2031
        Me.Label6.Text = "Total"
        '
        'TxtSTJasa
        '
        Me.TxtSTJasa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTJasa.Location = New System.Drawing.Point(590, 228)
        Me.TxtSTJasa.MaxLength = 15
        Me.TxtSTJasa.Name = "TxtSTJasa"
        Me.TxtSTJasa.ReadOnly = True
        Me.TxtSTJasa.Size = New System.Drawing.Size(115, 23)
        Me.TxtSTJasa.TabIndex = 2030
        Me.TxtSTJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(502, 232)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 16)
        Me.Label12.TabIndex = 2029
        Me.Label12.Text = "Total Jasa"
        '
        'TxtSTBarang
        '
        Me.TxtSTBarang.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSTBarang.Location = New System.Drawing.Point(590, 205)
        Me.TxtSTBarang.MaxLength = 15
        Me.TxtSTBarang.Name = "TxtSTBarang"
        Me.TxtSTBarang.ReadOnly = True
        Me.TxtSTBarang.Size = New System.Drawing.Size(115, 23)
        Me.TxtSTBarang.TabIndex = 2028
        Me.TxtSTBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(502, 209)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 16)
        Me.Label28.TabIndex = 2027
        Me.Label28.Text = "Total Barang"
        '
        'LJual
        '
        Me.LJual.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader39, Me.ColumnHeader20, Me.ColumnHeader43, Me.ColumnHeader42, Me.ColumnHeader23, Me.ColumnHeader24})
        Me.LJual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LJual.FullRowSelect = True
        Me.LJual.GridLines = True
        Me.LJual.Location = New System.Drawing.Point(3, 28)
        Me.LJual.Name = "LJual"
        Me.LJual.Size = New System.Drawing.Size(734, 175)
        Me.LJual.TabIndex = 2026
        Me.LJual.UseCompatibleStateImageBehavior = False
        Me.LJual.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Barang"
        Me.ColumnHeader16.Width = 310
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Kode Barang"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 120
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "H.Jual"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 70
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Jlh"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader19.Width = 40
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Diskon"
        Me.ColumnHeader39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Total"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 100
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "Urut"
        Me.ColumnHeader43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader43.Width = 0
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Identitas Barang"
        Me.ColumnHeader42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader42.Width = 120
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Garansi"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Tgl Garansi"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 80
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstDevices)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.Preview)
        Me.TabPage5.Controls.Add(Me.BtnStart)
        Me.TabPage5.Controls.Add(Me.picCapture)
        Me.TabPage5.Controls.Add(Me.BtnAdd)
        Me.TabPage5.Controls.Add(Me.LvFoto)
        Me.TabPage5.Controls.Add(Me.BtnStop)
        Me.TabPage5.Controls.Add(Me.BtnCapture)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(740, 256)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Foto"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstDevices
        '
        Me.lstDevices.ItemHeight = 16
        Me.lstDevices.Location = New System.Drawing.Point(523, 148)
        Me.lstDevices.Name = "lstDevices"
        Me.lstDevices.Size = New System.Drawing.Size(184, 36)
        Me.lstDevices.TabIndex = 1051
        Me.lstDevices.Visible = False
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(525, 224)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(136, 27)
        Me.Label41.TabIndex = 1050
        Me.Label41.Text = "Klik 1x untuk display foto, klik 2x untuk hapus foto."
        '
        'Preview
        '
        Me.Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Preview.Location = New System.Drawing.Point(523, 4)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(186, 138)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Preview.TabIndex = 1049
        Me.Preview.TabStop = False
        '
        'BtnStart
        '
        Me.BtnStart.Location = New System.Drawing.Point(370, 3)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(152, 27)
        Me.BtnStart.TabIndex = 1048
        Me.BtnStart.Text = "Start Camera"
        '
        'picCapture
        '
        Me.picCapture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCapture.Location = New System.Drawing.Point(5, 4)
        Me.picCapture.Name = "picCapture"
        Me.picCapture.Size = New System.Drawing.Size(364, 248)
        Me.picCapture.TabIndex = 1043
        Me.picCapture.TabStop = False
        '
        'BtnAdd
        '
        Me.BtnAdd.BackColor = System.Drawing.Color.Transparent
        Me.BtnAdd.ForeColor = System.Drawing.Color.Black
        Me.BtnAdd.Location = New System.Drawing.Point(370, 81)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(152, 27)
        Me.BtnAdd.TabIndex = 1047
        Me.BtnAdd.Text = "Add"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'LvFoto
        '
        Me.LvFoto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26})
        Me.LvFoto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvFoto.FullRowSelect = True
        Me.LvFoto.GridLines = True
        Me.LvFoto.Location = New System.Drawing.Point(371, 109)
        Me.LvFoto.Name = "LvFoto"
        Me.LvFoto.Size = New System.Drawing.Size(150, 143)
        Me.LvFoto.TabIndex = 1046
        Me.LvFoto.UseCompatibleStateImageBehavior = False
        Me.LvFoto.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Nomor Foto"
        Me.ColumnHeader26.Width = 120
        '
        'BtnStop
        '
        Me.BtnStop.Location = New System.Drawing.Point(370, 29)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(152, 27)
        Me.BtnStop.TabIndex = 1044
        Me.BtnStop.Text = "Stop Camera"
        '
        'BtnCapture
        '
        Me.BtnCapture.Location = New System.Drawing.Point(370, 55)
        Me.BtnCapture.Name = "BtnCapture"
        Me.BtnCapture.Size = New System.Drawing.Size(152, 27)
        Me.BtnCapture.TabIndex = 1045
        Me.BtnCapture.Text = "Capture"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(763, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(150, 156)
        Me.GroupBox3.TabIndex = 2091
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(7, 114)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(137, 34)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(7, 81)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(137, 34)
        Me.BtnRefresh.TabIndex = 12
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(7, 48)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(137, 34)
        Me.BtnHapus.TabIndex = 10
        Me.BtnHapus.Text = "&Batal"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(7, 15)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(137, 34)
        Me.BtnSimpan.TabIndex = 9
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(275, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2089
        Me.Label2.Text = "No Faktur"
        '
        'TglFaktur
        '
        Me.TglFaktur.Enabled = False
        Me.TglFaktur.Location = New System.Drawing.Point(66, 162)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 23)
        Me.TglFaktur.TabIndex = 2088
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(343, 162)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.ReadOnly = True
        Me.TxtNoFaktur.Size = New System.Drawing.Size(124, 23)
        Me.TxtNoFaktur.TabIndex = 2090
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 165)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 2087
        Me.Label1.Text = "Tanggal"
        '
        'TglSelesai
        '
        Me.TglSelesai.Location = New System.Drawing.Point(171, 477)
        Me.TglSelesai.Name = "TglSelesai"
        Me.TglSelesai.Size = New System.Drawing.Size(200, 23)
        Me.TglSelesai.TabIndex = 2094
        '
        'TglAmbil
        '
        Me.TglAmbil.Location = New System.Drawing.Point(495, 477)
        Me.TglAmbil.Name = "TglAmbil"
        Me.TglAmbil.Size = New System.Drawing.Size(200, 23)
        Me.TglAmbil.TabIndex = 2095
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(65, 480)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 16)
        Me.Label7.TabIndex = 2099
        Me.Label7.Text = "Tanggal Selesai"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(21, 505)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 16)
        Me.Label14.TabIndex = 2105
        Me.Label14.Text = "Nota hilang/diwakilkan"
        Me.Label14.Visible = False
        '
        'CmbHilang
        '
        Me.CmbHilang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHilang.FormattingEnabled = True
        Me.CmbHilang.Location = New System.Drawing.Point(164, 502)
        Me.CmbHilang.Name = "CmbHilang"
        Me.CmbHilang.Size = New System.Drawing.Size(269, 24)
        Me.CmbHilang.TabIndex = 2096
        Me.CmbHilang.Visible = False
        '
        'ChkAmbil
        '
        Me.ChkAmbil.AutoSize = True
        Me.ChkAmbil.Location = New System.Drawing.Point(382, 479)
        Me.ChkAmbil.Name = "ChkAmbil"
        Me.ChkAmbil.Size = New System.Drawing.Size(109, 20)
        Me.ChkAmbil.TabIndex = 2106
        Me.ChkAmbil.Text = "Tanggal Ambil"
        Me.ChkAmbil.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(444, 505)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 16)
        Me.Label10.TabIndex = 2108
        Me.Label10.Text = "Penerima"
        Me.Label10.Visible = False
        '
        'TxtPenerima
        '
        Me.TxtPenerima.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPenerima.Location = New System.Drawing.Point(511, 502)
        Me.TxtPenerima.MaxLength = 30
        Me.TxtPenerima.Name = "TxtPenerima"
        Me.TxtPenerima.Size = New System.Drawing.Size(238, 23)
        Me.TxtPenerima.TabIndex = 2107
        Me.TxtPenerima.Visible = False
        '
        'Service_Jam_BT_TJ_Selesai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(925, 538)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TxtPenerima)
        Me.Controls.Add(Me.ChkAmbil)
        Me.Controls.Add(Me.CmbHilang)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TglAmbil)
        Me.Controls.Add(Me.TglSelesai)
        Me.Controls.Add(Me.LvService)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglFaktur)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_BT_TJ_Selesai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Penyelesaian Service Ganti Baterai atau Tali Jam **"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents TxtTSisa As System.Windows.Forms.TextBox
    Friend WithEvents LvService As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TxtBayar As System.Windows.Forms.TextBox
    Friend WithEvents TxtKategori As System.Windows.Forms.TextBox
    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TxtTeknisi As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TxtHP As System.Windows.Forms.TextBox
    Friend WithEvents TxtNilai As System.Windows.Forms.TextBox
    Friend WithEvents TxtNamaCust As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdCust As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents LCB As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTBJ As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents CmbCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TxtCBJlh As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LvJam As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TxtTotalBJ As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtSTJasa As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TglFaktur As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtNoFaktur As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
