<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_Cepat_Selesai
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
        Me.LvService = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtHP = New System.Windows.Forms.TextBox()
        Me.TxtNilai = New System.Windows.Forms.TextBox()
        Me.TxtNamaCust = New System.Windows.Forms.TextBox()
        Me.TxtKdCust = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.BtnHapus = New System.Windows.Forms.Button()
        Me.BtnSimpan = New System.Windows.Forms.Button()
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtTeknisi = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LvKet = New System.Windows.Forms.ListView()
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TxtKategori = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtNoTrace = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.CmbGCB = New System.Windows.Forms.ComboBox()
        Me.TxtTSisa = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TxtBayar = New System.Windows.Forms.TextBox()
        Me.TxtCharge = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LCB = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TxtTBJ = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CmbCB = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TxtCBJlh = New System.Windows.Forms.TextBox()
        Me.TglAmbil = New System.Windows.Forms.DateTimePicker()
        Me.TglSelesai = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChkAmbil = New System.Windows.Forms.CheckBox()
        Me.GroupBox3.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.TabPage2.SuspendLayout
        Me.SuspendLayout
        '
        'LvService
        '
        Me.LvService.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader6, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.LvService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LvService.FullRowSelect = true
        Me.LvService.GridLines = true
        Me.LvService.Location = New System.Drawing.Point(12, 12)
        Me.LvService.Name = "LvService"
        Me.LvService.Size = New System.Drawing.Size(744, 150)
        Me.LvService.TabIndex = 0
        Me.LvService.UseCompatibleStateImageBehavior = false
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
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 232)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 2077
        Me.Label3.Text = "Total Service"
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtHP.Location = New System.Drawing.Point(118, 59)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.ReadOnly = true
        Me.TxtHP.Size = New System.Drawing.Size(111, 23)
        Me.TxtHP.TabIndex = 5
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNilai
        '
        Me.TxtNilai.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtNilai.Location = New System.Drawing.Point(118, 229)
        Me.TxtNilai.MaxLength = 70
        Me.TxtNilai.Name = "TxtNilai"
        Me.TxtNilai.ReadOnly = true
        Me.TxtNilai.Size = New System.Drawing.Size(120, 23)
        Me.TxtNilai.TabIndex = 8
        Me.TxtNilai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(118, 35)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.ReadOnly = true
        Me.TxtNamaCust.Size = New System.Drawing.Size(275, 23)
        Me.TxtNamaCust.TabIndex = 4
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(233, 11)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.ReadOnly = true
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 5
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtKdCust.Visible = false
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 2011
        Me.Label4.Text = "Kode Customer"
        '
        'Label34
        '
        Me.Label34.AutoSize = true
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label34.Location = New System.Drawing.Point(15, 38)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 16)
        Me.Label34.TabIndex = 2021
        Me.Label34.Text = "Nama"
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 2043
        Me.Label13.Text = "Teknisi"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(765, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(146, 158)
        Me.GroupBox3.TabIndex = 2083
        Me.GroupBox3.TabStop = false
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(7, 114)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(133, 34)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = true
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(7, 81)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(133, 34)
        Me.BtnRefresh.TabIndex = 12
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = true
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(7, 48)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(133, 34)
        Me.BtnHapus.TabIndex = 10
        Me.BtnHapus.Text = "&Batal"
        Me.BtnHapus.UseVisualStyleBackColor = true
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(7, 15)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(133, 34)
        Me.BtnSimpan.TabIndex = 9
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = true
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(343, 167)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.ReadOnly = true
        Me.TxtNoFaktur.Size = New System.Drawing.Size(124, 23)
        Me.TxtNoFaktur.TabIndex = 2082
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(275, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2081
        Me.Label2.Text = "No Faktur"
        '
        'TglFaktur
        '
        Me.TglFaktur.Enabled = false
        Me.TglFaktur.Location = New System.Drawing.Point(66, 167)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 23)
        Me.TglFaktur.TabIndex = 2080
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(9, 170)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 2079
        Me.Label1.Text = "Tanggal"
        '
        'TxtTeknisi
        '
        Me.TxtTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtTeknisi.Location = New System.Drawing.Point(118, 83)
        Me.TxtTeknisi.MaxLength = 70
        Me.TxtTeknisi.Name = "TxtTeknisi"
        Me.TxtTeknisi.ReadOnly = true
        Me.TxtTeknisi.Size = New System.Drawing.Size(160, 23)
        Me.TxtTeknisi.TabIndex = 2078
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 196)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(748, 295)
        Me.TabControl1.TabIndex = 2085
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.LvKet)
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
        Me.TabPage1.Size = New System.Drawing.Size(740, 266)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Customer"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 111)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 16)
        Me.Label6.TabIndex = 2084
        Me.Label6.Text = "Keterangan"
        '
        'LvKet
        '
        Me.LvKet.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader28})
        Me.LvKet.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LvKet.FullRowSelect = true
        Me.LvKet.GridLines = true
        Me.LvKet.Location = New System.Drawing.Point(119, 109)
        Me.LvKet.Name = "LvKet"
        Me.LvKet.Size = New System.Drawing.Size(511, 117)
        Me.LvKet.TabIndex = 2083
        Me.LvKet.UseCompatibleStateImageBehavior = false
        Me.LvKet.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Keterangan Service"
        Me.ColumnHeader26.Width = 370
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Harga"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 110
        '
        'TxtKategori
        '
        Me.TxtKategori.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtKategori.Location = New System.Drawing.Point(118, 11)
        Me.TxtKategori.MaxLength = 15
        Me.TxtKategori.Name = "TxtKategori"
        Me.TxtKategori.ReadOnly = true
        Me.TxtKategori.Size = New System.Drawing.Size(111, 23)
        Me.TxtKategori.TabIndex = 2080
        Me.TxtKategori.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 2079
        Me.Label5.Text = "Nomor HP"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label8)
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
        Me.TabPage2.Size = New System.Drawing.Size(740, 266)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Pembayaran"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(327, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 1057
        Me.Label8.Text = "No.Trace"
        '
        'TxtNoTrace
        '
        Me.TxtNoTrace.Location = New System.Drawing.Point(399, 60)
        Me.TxtNoTrace.MaxLength = 20
        Me.TxtNoTrace.Name = "TxtNoTrace"
        Me.TxtNoTrace.Size = New System.Drawing.Size(221, 23)
        Me.TxtNoTrace.TabIndex = 1056
        '
        'Label40
        '
        Me.Label40.AutoSize = true
        Me.Label40.Location = New System.Drawing.Point(309, 238)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 16)
        Me.Label40.TabIndex = 1055
        Me.Label40.Text = "Total"
        '
        'TxtTotal
        '
        Me.TxtTotal.Location = New System.Drawing.Point(350, 234)
        Me.TxtTotal.MaxLength = 30
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = true
        Me.TxtTotal.Size = New System.Drawing.Size(127, 23)
        Me.TxtTotal.TabIndex = 1054
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbGCB
        '
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = true
        Me.CmbGCB.Location = New System.Drawing.Point(399, 7)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(174, 24)
        Me.CmbGCB.TabIndex = 1046
        '
        'TxtTSisa
        '
        Me.TxtTSisa.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtTSisa.Location = New System.Drawing.Point(156, 60)
        Me.TxtTSisa.MaxLength = 15
        Me.TxtTSisa.Name = "TxtTSisa"
        Me.TxtTSisa.ReadOnly = true
        Me.TxtTSisa.Size = New System.Drawing.Size(143, 23)
        Me.TxtTSisa.TabIndex = 1053
        Me.TxtTSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = true
        Me.Label36.Location = New System.Drawing.Point(327, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 16)
        Me.Label36.TabIndex = 1047
        Me.Label36.Text = "Group CB"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label33.Location = New System.Drawing.Point(11, 61)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(143, 20)
        Me.Label33.TabIndex = 1052
        Me.Label33.Text = "Sisa Pembayaran"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = true
        Me.Label37.Location = New System.Drawing.Point(527, 89)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 16)
        Me.Label37.TabIndex = 1045
        Me.Label37.Text = "Charge Rp."
        '
        'TxtBayar
        '
        Me.TxtBayar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtBayar.Location = New System.Drawing.Point(156, 33)
        Me.TxtBayar.MaxLength = 15
        Me.TxtBayar.Name = "TxtBayar"
        Me.TxtBayar.ReadOnly = true
        Me.TxtBayar.Size = New System.Drawing.Size(143, 23)
        Me.TxtBayar.TabIndex = 1051
        Me.TxtBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCharge
        '
        Me.TxtCharge.Location = New System.Drawing.Point(601, 86)
        Me.TxtCharge.MaxLength = 30
        Me.TxtCharge.Name = "TxtCharge"
        Me.TxtCharge.ReadOnly = true
        Me.TxtCharge.Size = New System.Drawing.Size(125, 23)
        Me.TxtCharge.TabIndex = 1041
        Me.TxtCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label31.Location = New System.Drawing.Point(11, 34)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(143, 20)
        Me.Label31.TabIndex = 1050
        Me.Label31.Text = "Pembayaran"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LCB
        '
        Me.LCB.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader29, Me.ColumnHeader35, Me.ColumnHeader38, Me.ColumnHeader50, Me.ColumnHeader51, Me.ColumnHeader8})
        Me.LCB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LCB.FullRowSelect = true
        Me.LCB.GridLines = true
        Me.LCB.Location = New System.Drawing.Point(14, 113)
        Me.LCB.Name = "LCB"
        Me.LCB.Size = New System.Drawing.Size(712, 118)
        Me.LCB.TabIndex = 1044
        Me.LCB.UseCompatibleStateImageBehavior = false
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
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "No.Trace"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 100
        '
        'TxtTBJ
        '
        Me.TxtTBJ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtTBJ.Location = New System.Drawing.Point(156, 6)
        Me.TxtTBJ.MaxLength = 15
        Me.TxtTBJ.Name = "TxtTBJ"
        Me.TxtTBJ.ReadOnly = true
        Me.TxtTBJ.Size = New System.Drawing.Size(143, 23)
        Me.TxtTBJ.TabIndex = 1049
        Me.TxtTBJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = true
        Me.Label38.Location = New System.Drawing.Point(327, 89)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 16)
        Me.Label38.TabIndex = 1043
        Me.Label38.Text = "Jumlah"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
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
        Me.CmbCB.FormattingEnabled = true
        Me.CmbCB.Location = New System.Drawing.Point(399, 34)
        Me.CmbCB.Name = "CmbCB"
        Me.CmbCB.Size = New System.Drawing.Size(221, 24)
        Me.CmbCB.TabIndex = 1039
        '
        'Label39
        '
        Me.Label39.AutoSize = true
        Me.Label39.Location = New System.Drawing.Point(327, 37)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 16)
        Me.Label39.TabIndex = 1042
        Me.Label39.Text = "Cara Bayar"
        '
        'TxtCBJlh
        '
        Me.TxtCBJlh.Location = New System.Drawing.Point(399, 86)
        Me.TxtCBJlh.MaxLength = 12
        Me.TxtCBJlh.Name = "TxtCBJlh"
        Me.TxtCBJlh.Size = New System.Drawing.Size(121, 23)
        Me.TxtCBJlh.TabIndex = 1040
        Me.TxtCBJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TglAmbil
        '
        Me.TglAmbil.Location = New System.Drawing.Point(493, 493)
        Me.TglAmbil.Name = "TglAmbil"
        Me.TglAmbil.Size = New System.Drawing.Size(200, 23)
        Me.TglAmbil.TabIndex = 2102
        '
        'TglSelesai
        '
        Me.TglSelesai.Location = New System.Drawing.Point(169, 493)
        Me.TglSelesai.Name = "TglSelesai"
        Me.TglSelesai.Size = New System.Drawing.Size(200, 23)
        Me.TglSelesai.TabIndex = 2101
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(63, 496)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 16)
        Me.Label7.TabIndex = 2103
        Me.Label7.Text = "Tanggal Selesai"
        '
        'ChkAmbil
        '
        Me.ChkAmbil.AutoSize = true
        Me.ChkAmbil.Location = New System.Drawing.Point(380, 495)
        Me.ChkAmbil.Name = "ChkAmbil"
        Me.ChkAmbil.Size = New System.Drawing.Size(109, 20)
        Me.ChkAmbil.TabIndex = 2104
        Me.ChkAmbil.Text = "Tanggal Ambil"
        Me.ChkAmbil.UseVisualStyleBackColor = true
        '
        'Service_Jam_Cepat_Selesai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(923, 527)
        Me.Controls.Add(Me.ChkAmbil)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TglAmbil)
        Me.Controls.Add(Me.TglSelesai)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglFaktur)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LvService)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = false
        Me.Name = "Service_Jam_Cepat_Selesai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Penyelesaian Service Cepat **"
        Me.GroupBox3.ResumeLayout(false)
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        Me.TabPage2.ResumeLayout(false)
        Me.TabPage2.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents LvService As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTeknisi As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtHP As System.Windows.Forms.TextBox
    Friend WithEvents TxtNilai As System.Windows.Forms.TextBox
    Friend WithEvents TxtNamaCust As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdCust As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents TxtNoFaktur As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TglFaktur As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents TxtTSisa As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TxtBayar As System.Windows.Forms.TextBox
    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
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
    Friend WithEvents TxtKategori As System.Windows.Forms.TextBox
    Friend WithEvents TglAmbil As System.Windows.Forms.DateTimePicker
    Friend WithEvents TglSelesai As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ChkAmbil As System.Windows.Forms.CheckBox
    Friend WithEvents LvKet As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtNoTrace As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
End Class
