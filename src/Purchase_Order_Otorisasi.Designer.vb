<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Purchase_Order_Otorisasi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnTampil = New System.Windows.Forms.Button
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.ChkTgl = New System.Windows.Forms.CheckBox
        Me.LvPO = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OtorisasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BatalkanOtorisasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TolakOtorisasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CmbJT = New System.Windows.Forms.ComboBox
        Me.ChkOngkir = New System.Windows.Forms.CheckBox
        Me.TxtBBunga = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtBOp = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtBPromo = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtOngkir = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TglTerima = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.TglInv = New System.Windows.Forms.DateTimePicker
        Me.TxtNoInv = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TglJT = New System.Windows.Forms.DateTimePicker
        Me.ChkPPN = New System.Windows.Forms.CheckBox
        Me.TxtGTotal = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtPPN = New System.Windows.Forms.TextBox
        Me.TxtSubTotal = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnUChkAll = New System.Windows.Forms.Button
        Me.BtnChkAll = New System.Windows.Forms.Button
        Me.LvDetail = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UbahJumlahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UbahHargaBeliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnUpdate = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.BtnTampil)
        Me.GroupBox1.Controls.Add(Me.Tgl2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Tgl1)
        Me.GroupBox1.Controls.Add(Me.ChkTgl)
        Me.GroupBox1.Controls.Add(Me.LvPO)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(958, 220)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Purchase Order belum otorisasi"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightGreen
        Me.Label5.Location = New System.Drawing.Point(751, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Sudah Otorisasi"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Coral
        Me.Label3.Location = New System.Drawing.Point(648, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Belum Otorisasi"
        '
        'BtnTampil
        '
        Me.BtnTampil.Location = New System.Drawing.Point(551, 17)
        Me.BtnTampil.Name = "BtnTampil"
        Me.BtnTampil.Size = New System.Drawing.Size(91, 25)
        Me.BtnTampil.TabIndex = 4
        Me.BtnTampil.Text = "&Tampilkan"
        Me.BtnTampil.UseVisualStyleBackColor = True
        '
        'Tgl2
        '
        Me.Tgl2.Location = New System.Drawing.Point(344, 18)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(205, 23)
        Me.Tgl2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(314, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "s/d"
        '
        'Tgl1
        '
        Me.Tgl1.Location = New System.Drawing.Point(105, 18)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(205, 23)
        Me.Tgl1.TabIndex = 2
        '
        'ChkTgl
        '
        Me.ChkTgl.AutoSize = True
        Me.ChkTgl.Location = New System.Drawing.Point(6, 20)
        Me.ChkTgl.Name = "ChkTgl"
        Me.ChkTgl.Size = New System.Drawing.Size(93, 20)
        Me.ChkTgl.TabIndex = 1
        Me.ChkTgl.Text = "Tanggal PO"
        Me.ChkTgl.UseVisualStyleBackColor = True
        '
        'LvPO
        '
        Me.LvPO.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LvPO.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.LvPO.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvPO.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvPO.FullRowSelect = True
        Me.LvPO.GridLines = True
        Me.LvPO.Location = New System.Drawing.Point(6, 43)
        Me.LvPO.Name = "LvPO"
        Me.LvPO.Size = New System.Drawing.Size(946, 171)
        Me.LvPO.TabIndex = 5
        Me.LvPO.UseCompatibleStateImageBehavior = False
        Me.LvPO.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No Faktur"
        Me.ColumnHeader1.Width = 114
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tanggal"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 92
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Supplier"
        Me.ColumnHeader3.Width = 232
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "User ID"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 83
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "PPN"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 72
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Grand Total"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 89
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Id Oto"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 81
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Tgl/Jam Oto"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Tgl/Jam Input"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Tgl/Jam Update"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 120
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OtorisasiToolStripMenuItem, Me.BatalkanOtorisasiToolStripMenuItem, Me.TolakOtorisasiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'OtorisasiToolStripMenuItem
        '
        Me.OtorisasiToolStripMenuItem.Name = "OtorisasiToolStripMenuItem"
        Me.OtorisasiToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.OtorisasiToolStripMenuItem.Text = "&Otorisasi"
        '
        'BatalkanOtorisasiToolStripMenuItem
        '
        Me.BatalkanOtorisasiToolStripMenuItem.Name = "BatalkanOtorisasiToolStripMenuItem"
        Me.BatalkanOtorisasiToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BatalkanOtorisasiToolStripMenuItem.Text = "&Batalkan Otorisasi"
        '
        'TolakOtorisasiToolStripMenuItem
        '
        Me.TolakOtorisasiToolStripMenuItem.Name = "TolakOtorisasiToolStripMenuItem"
        Me.TolakOtorisasiToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TolakOtorisasiToolStripMenuItem.Text = "&Tolak Otorisasi"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CmbJT)
        Me.GroupBox2.Controls.Add(Me.ChkOngkir)
        Me.GroupBox2.Controls.Add(Me.TxtBBunga)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtBOp)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TxtBPromo)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TxtOngkir)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TglTerima)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TglInv)
        Me.GroupBox2.Controls.Add(Me.TxtNoInv)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TglJT)
        Me.GroupBox2.Controls.Add(Me.ChkPPN)
        Me.GroupBox2.Controls.Add(Me.TxtGTotal)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TxtPPN)
        Me.GroupBox2.Controls.Add(Me.TxtSubTotal)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.BtnUChkAll)
        Me.GroupBox2.Controls.Add(Me.BtnChkAll)
        Me.GroupBox2.Controls.Add(Me.LvDetail)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 225)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(958, 308)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Detail Purchase Order"
        '
        'CmbJT
        '
        Me.CmbJT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJT.FormattingEnabled = True
        Me.CmbJT.Location = New System.Drawing.Point(217, 252)
        Me.CmbJT.Name = "CmbJT"
        Me.CmbJT.Size = New System.Drawing.Size(49, 24)
        Me.CmbJT.TabIndex = 32
        '
        'ChkOngkir
        '
        Me.ChkOngkir.AutoSize = True
        Me.ChkOngkir.Location = New System.Drawing.Point(487, 203)
        Me.ChkOngkir.Name = "ChkOngkir"
        Me.ChkOngkir.Size = New System.Drawing.Size(102, 20)
        Me.ChkOngkir.TabIndex = 19
        Me.ChkOngkir.Text = "Ongkos Kirim"
        Me.ChkOngkir.UseVisualStyleBackColor = True
        '
        'TxtBBunga
        '
        Me.TxtBBunga.Location = New System.Drawing.Point(604, 277)
        Me.TxtBBunga.MaxLength = 20
        Me.TxtBBunga.Name = "TxtBBunga"
        Me.TxtBBunga.Size = New System.Drawing.Size(112, 23)
        Me.TxtBBunga.TabIndex = 16
        Me.TxtBBunga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(484, 280)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 16)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Biaya Bunga"
        '
        'TxtBOp
        '
        Me.TxtBOp.Location = New System.Drawing.Point(604, 252)
        Me.TxtBOp.MaxLength = 20
        Me.TxtBOp.Name = "TxtBOp"
        Me.TxtBOp.Size = New System.Drawing.Size(112, 23)
        Me.TxtBOp.TabIndex = 15
        Me.TxtBOp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(484, 255)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 16)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Biaya Operasional"
        '
        'TxtBPromo
        '
        Me.TxtBPromo.Location = New System.Drawing.Point(604, 227)
        Me.TxtBPromo.MaxLength = 20
        Me.TxtBPromo.Name = "TxtBPromo"
        Me.TxtBPromo.Size = New System.Drawing.Size(112, 23)
        Me.TxtBPromo.TabIndex = 14
        Me.TxtBPromo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(484, 230)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Biaya Promosi"
        '
        'TxtOngkir
        '
        Me.TxtOngkir.Location = New System.Drawing.Point(604, 202)
        Me.TxtOngkir.MaxLength = 20
        Me.TxtOngkir.Name = "TxtOngkir"
        Me.TxtOngkir.Size = New System.Drawing.Size(112, 23)
        Me.TxtOngkir.TabIndex = 13
        Me.TxtOngkir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(97, 281)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 16)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Tgl Terima Barang"
        '
        'TglTerima
        '
        Me.TglTerima.CustomFormat = "dd MMM yyyy"
        Me.TglTerima.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglTerima.Location = New System.Drawing.Point(217, 277)
        Me.TglTerima.Name = "TglTerima"
        Me.TglTerima.Size = New System.Drawing.Size(112, 23)
        Me.TglTerima.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(97, 231)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 16)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Tgl Inv Supplier"
        '
        'TglInv
        '
        Me.TglInv.CustomFormat = "dd MMM yyyy"
        Me.TglInv.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglInv.Location = New System.Drawing.Point(217, 227)
        Me.TglInv.Name = "TglInv"
        Me.TglInv.Size = New System.Drawing.Size(112, 23)
        Me.TglInv.TabIndex = 10
        '
        'TxtNoInv
        '
        Me.TxtNoInv.Location = New System.Drawing.Point(217, 202)
        Me.TxtNoInv.MaxLength = 50
        Me.TxtNoInv.Name = "TxtNoInv"
        Me.TxtNoInv.Size = New System.Drawing.Size(257, 23)
        Me.TxtNoInv.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(97, 206)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "No Inv Supplier"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(97, 257)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Tgl Jatuh Tempo"
        '
        'TglJT
        '
        Me.TglJT.CustomFormat = "dd MMM yyyy"
        Me.TglJT.Enabled = False
        Me.TglJT.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglJT.Location = New System.Drawing.Point(269, 252)
        Me.TglJT.Name = "TglJT"
        Me.TglJT.Size = New System.Drawing.Size(112, 23)
        Me.TglJT.TabIndex = 11
        '
        'ChkPPN
        '
        Me.ChkPPN.AutoSize = True
        Me.ChkPPN.Location = New System.Drawing.Point(728, 227)
        Me.ChkPPN.Name = "ChkPPN"
        Me.ChkPPN.Size = New System.Drawing.Size(49, 20)
        Me.ChkPPN.TabIndex = 17
        Me.ChkPPN.Text = "PPN"
        Me.ChkPPN.UseVisualStyleBackColor = True
        '
        'TxtGTotal
        '
        Me.TxtGTotal.Location = New System.Drawing.Point(804, 249)
        Me.TxtGTotal.Name = "TxtGTotal"
        Me.TxtGTotal.ReadOnly = True
        Me.TxtGTotal.Size = New System.Drawing.Size(119, 23)
        Me.TxtGTotal.TabIndex = 14
        Me.TxtGTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(725, 252)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Grand Total"
        '
        'TxtPPN
        '
        Me.TxtPPN.Location = New System.Drawing.Point(804, 225)
        Me.TxtPPN.Name = "TxtPPN"
        Me.TxtPPN.ReadOnly = True
        Me.TxtPPN.Size = New System.Drawing.Size(119, 23)
        Me.TxtPPN.TabIndex = 12
        Me.TxtPPN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtSubTotal
        '
        Me.TxtSubTotal.Location = New System.Drawing.Point(804, 201)
        Me.TxtSubTotal.Name = "TxtSubTotal"
        Me.TxtSubTotal.ReadOnly = True
        Me.TxtSubTotal.Size = New System.Drawing.Size(119, 23)
        Me.TxtSubTotal.TabIndex = 10
        Me.TxtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(725, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Sub Total"
        '
        'BtnUChkAll
        '
        Me.BtnUChkAll.Location = New System.Drawing.Point(6, 223)
        Me.BtnUChkAll.Name = "BtnUChkAll"
        Me.BtnUChkAll.Size = New System.Drawing.Size(82, 23)
        Me.BtnUChkAll.TabIndex = 8
        Me.BtnUChkAll.Text = "&Uncheck All"
        Me.BtnUChkAll.UseVisualStyleBackColor = True
        '
        'BtnChkAll
        '
        Me.BtnChkAll.Location = New System.Drawing.Point(5, 200)
        Me.BtnChkAll.Name = "BtnChkAll"
        Me.BtnChkAll.Size = New System.Drawing.Size(83, 23)
        Me.BtnChkAll.TabIndex = 7
        Me.BtnChkAll.Text = "Check &All"
        Me.BtnChkAll.UseVisualStyleBackColor = True
        '
        'LvDetail
        '
        Me.LvDetail.CheckBoxes = True
        Me.LvDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader32, Me.ColumnHeader30, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader29, Me.ColumnHeader31})
        Me.LvDetail.ContextMenuStrip = Me.ContextMenuStrip2
        Me.LvDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetail.FullRowSelect = True
        Me.LvDetail.GridLines = True
        Me.LvDetail.Location = New System.Drawing.Point(6, 18)
        Me.LvDetail.Name = "LvDetail"
        Me.LvDetail.Size = New System.Drawing.Size(946, 181)
        Me.LvDetail.TabIndex = 6
        Me.LvDetail.UseCompatibleStateImageBehavior = False
        Me.LvDetail.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kode SO"
        Me.ColumnHeader9.Width = 70
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Jenis"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 71
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Merk"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 120
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Kategori"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 82
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Kd Modal"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 70
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Kd Supp"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 70
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Kode Barang"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 140
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Jlh"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 40
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Masuk"
        Me.ColumnHeader32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader32.Width = 50
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Sisa"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader30.Width = 40
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Harga"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 68
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Total"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 90
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "% Disc 1"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "# Disc 1"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "% Disc 2"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "# Disc 2"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader22.Width = 80
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "% Disc 3"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "# Disc 3"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 80
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "% Disc 4"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "# Disc 4"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader26.Width = 80
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Disc Nominal"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader29.Width = 90
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "No Urut"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader31.Width = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UbahJumlahToolStripMenuItem, Me.UbahHargaBeliToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(222, 48)
        '
        'UbahJumlahToolStripMenuItem
        '
        Me.UbahJumlahToolStripMenuItem.Name = "UbahJumlahToolStripMenuItem"
        Me.UbahJumlahToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.UbahJumlahToolStripMenuItem.Text = "Ubah &Jumlah Barang Masuk"
        '
        'UbahHargaBeliToolStripMenuItem
        '
        Me.UbahHargaBeliToolStripMenuItem.Name = "UbahHargaBeliToolStripMenuItem"
        Me.UbahHargaBeliToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.UbahHargaBeliToolStripMenuItem.Text = "Ubah &Harga Beli"
        '
        'BtnUpdate
        '
        Me.BtnUpdate.Location = New System.Drawing.Point(813, 533)
        Me.BtnUpdate.Name = "BtnUpdate"
        Me.BtnUpdate.Size = New System.Drawing.Size(156, 23)
        Me.BtnUpdate.TabIndex = 18
        Me.BtnUpdate.Text = "&Simpan => Pembelian"
        Me.BtnUpdate.UseVisualStyleBackColor = True
        '
        'Purchase_Order_Otorisasi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 566)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnUpdate)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Purchase_Order_Otorisasi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Otorisasi Purchase Order **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LvPO As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LvDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnChkAll As System.Windows.Forms.Button
    Friend WithEvents BtnUpdate As System.Windows.Forms.Button
    Friend WithEvents BtnTampil As System.Windows.Forms.Button
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChkTgl As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OtorisasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnUChkAll As System.Windows.Forms.Button
    Friend WithEvents TxtGTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtPPN As System.Windows.Forms.TextBox
    Friend WithEvents TxtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChkPPN As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UbahJumlahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UbahHargaBeliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TglJT As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BatalkanOtorisasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtNoInv As System.Windows.Forms.TextBox
    Friend WithEvents TolakOtorisasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TglInv As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TglTerima As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtOngkir As System.Windows.Forms.TextBox
    Friend WithEvents TxtBBunga As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtBOp As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtBPromo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ChkOngkir As System.Windows.Forms.CheckBox
    Friend WithEvents CmbJT As System.Windows.Forms.ComboBox
End Class
