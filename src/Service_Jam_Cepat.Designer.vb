<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service_Jam_Cepat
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
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TglFaktur = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.LCustomer = New System.Windows.Forms.ListView
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtKdCust = New System.Windows.Forms.TextBox
        Me.TxtNamaCust = New System.Windows.Forms.TextBox
        Me.TxtHP = New System.Windows.Forms.TextBox
        Me.CmbKCust = New System.Windows.Forms.ComboBox
        Me.CmbTeknisi = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.RBNew = New System.Windows.Forms.RadioButton
        Me.RBOld = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.TxtAcc = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LblNoFak = New System.Windows.Forms.Label
        Me.LblID = New System.Windows.Forms.Label
        Me.TxtPermintaan = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtTotal = New System.Windows.Forms.TextBox
        Me.LKetBesar = New System.Windows.Forms.ListView
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtHarga = New System.Windows.Forms.TextBox
        Me.TxtKet = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.LKetKecil = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.BtnTampil = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Pic1 = New System.Windows.Forms.PictureBox
        Me.BtnRef = New System.Windows.Forms.Button
        Me.LvDetail = New System.Windows.Forms.ListView
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.LvHeader = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(346, 9)
        Me.TxtNoFaktur.MaxLength = 12
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.Size = New System.Drawing.Size(124, 23)
        Me.TxtNoFaktur.TabIndex = 2004
        Me.TxtNoFaktur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(278, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2003
        Me.Label2.Text = "No Faktur"
        '
        'TglFaktur
        '
        Me.TglFaktur.Location = New System.Drawing.Point(69, 9)
        Me.TglFaktur.Name = "TglFaktur"
        Me.TglFaktur.Size = New System.Drawing.Size(200, 23)
        Me.TglFaktur.TabIndex = 2002
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 2001
        Me.Label1.Text = "Tanggal"
        '
        'LCustomer
        '
        Me.LCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LCustomer.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCustomer.FullRowSelect = True
        Me.LCustomer.GridLines = True
        Me.LCustomer.Location = New System.Drawing.Point(794, 13)
        Me.LCustomer.Name = "LCustomer"
        Me.LCustomer.Size = New System.Drawing.Size(410, 112)
        Me.LCustomer.TabIndex = 2023
        Me.LCustomer.UseCompatibleStateImageBehavior = False
        Me.LCustomer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Kode Customer"
        Me.ColumnHeader20.Width = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nama"
        Me.ColumnHeader1.Width = 271
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "No HP"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 112
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(15, 68)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(80, 16)
        Me.Label34.TabIndex = 2021
        Me.Label34.Text = "Nama/No HP"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 2011
        Me.Label4.Text = "Kode Customer"
        '
        'TxtKdCust
        '
        Me.TxtKdCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKdCust.Location = New System.Drawing.Point(240, 39)
        Me.TxtKdCust.MaxLength = 30
        Me.TxtKdCust.Name = "TxtKdCust"
        Me.TxtKdCust.ReadOnly = True
        Me.TxtKdCust.Size = New System.Drawing.Size(118, 23)
        Me.TxtKdCust.TabIndex = 5
        Me.TxtKdCust.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNamaCust
        '
        Me.TxtNamaCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaCust.Location = New System.Drawing.Point(118, 65)
        Me.TxtNamaCust.MaxLength = 70
        Me.TxtNamaCust.Name = "TxtNamaCust"
        Me.TxtNamaCust.Size = New System.Drawing.Size(275, 23)
        Me.TxtNamaCust.TabIndex = 4
        '
        'TxtHP
        '
        Me.TxtHP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHP.Location = New System.Drawing.Point(393, 65)
        Me.TxtHP.MaxLength = 15
        Me.TxtHP.Name = "TxtHP"
        Me.TxtHP.Size = New System.Drawing.Size(111, 23)
        Me.TxtHP.TabIndex = 5
        Me.TxtHP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbKCust
        '
        Me.CmbKCust.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbKCust.FormattingEnabled = True
        Me.CmbKCust.Location = New System.Drawing.Point(118, 39)
        Me.CmbKCust.Name = "CmbKCust"
        Me.CmbKCust.Size = New System.Drawing.Size(120, 24)
        Me.CmbKCust.TabIndex = 3
        '
        'CmbTeknisi
        '
        Me.CmbTeknisi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTeknisi.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTeknisi.FormattingEnabled = True
        Me.CmbTeknisi.Location = New System.Drawing.Point(118, 90)
        Me.CmbTeknisi.Name = "CmbTeknisi"
        Me.CmbTeknisi.Size = New System.Drawing.Size(120, 24)
        Me.CmbTeknisi.TabIndex = 6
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 16)
        Me.Label5.TabIndex = 2053
        Me.Label5.Text = "Jenis Customer"
        '
        'RBNew
        '
        Me.RBNew.AutoSize = True
        Me.RBNew.Checked = True
        Me.RBNew.Location = New System.Drawing.Point(118, 16)
        Me.RBNew.Name = "RBNew"
        Me.RBNew.Size = New System.Drawing.Size(52, 20)
        Me.RBNew.TabIndex = 1
        Me.RBNew.TabStop = True
        Me.RBNew.Text = "Baru"
        Me.RBNew.UseVisualStyleBackColor = True
        '
        'RBOld
        '
        Me.RBOld.AutoSize = True
        Me.RBOld.Location = New System.Drawing.Point(181, 16)
        Me.RBOld.Name = "RBOld"
        Me.RBOld.Size = New System.Drawing.Size(57, 20)
        Me.RBOld.TabIndex = 2
        Me.RBOld.Text = "Lama"
        Me.RBOld.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnExit)
        Me.GroupBox3.Controls.Add(Me.BtnRefresh)
        Me.GroupBox3.Controls.Add(Me.BtnHapus)
        Me.GroupBox3.Controls.Add(Me.BtnSimpan)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 406)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(544, 54)
        Me.GroupBox3.TabIndex = 2072
        Me.GroupBox3.TabStop = False
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(403, 15)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(133, 30)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(271, 15)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(133, 30)
        Me.BtnRefresh.TabIndex = 12
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(139, 15)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(133, 30)
        Me.BtnHapus.TabIndex = 10
        Me.BtnHapus.Text = "&Batal"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(7, 15)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(133, 30)
        Me.BtnSimpan.TabIndex = 9
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'TxtAcc
        '
        Me.TxtAcc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAcc.Location = New System.Drawing.Point(503, 65)
        Me.TxtAcc.MaxLength = 30
        Me.TxtAcc.Name = "TxtAcc"
        Me.TxtAcc.ReadOnly = True
        Me.TxtAcc.Size = New System.Drawing.Size(111, 23)
        Me.TxtAcc.TabIndex = 2075
        Me.TxtAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtAcc.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblNoFak)
        Me.GroupBox1.Controls.Add(Me.LblID)
        Me.GroupBox1.Controls.Add(Me.TxtPermintaan)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtTotal)
        Me.GroupBox1.Controls.Add(Me.LKetBesar)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.TxtHarga)
        Me.GroupBox1.Controls.Add(Me.CmbKCust)
        Me.GroupBox1.Controls.Add(Me.TxtKet)
        Me.GroupBox1.Controls.Add(Me.TxtHP)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.TxtNamaCust)
        Me.GroupBox1.Controls.Add(Me.TxtAcc)
        Me.GroupBox1.Controls.Add(Me.TxtKdCust)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.RBOld)
        Me.GroupBox1.Controls.Add(Me.CmbTeknisi)
        Me.GroupBox1.Controls.Add(Me.RBNew)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 367)
        Me.GroupBox1.TabIndex = 2078
        Me.GroupBox1.TabStop = False
        '
        'LblNoFak
        '
        Me.LblNoFak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNoFak.Location = New System.Drawing.Point(334, 18)
        Me.LblNoFak.Name = "LblNoFak"
        Me.LblNoFak.Size = New System.Drawing.Size(193, 19)
        Me.LblNoFak.TabIndex = 2087
        Me.LblNoFak.Text = "LblNoFak"
        Me.LblNoFak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblID
        '
        Me.LblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblID.Location = New System.Drawing.Point(263, 18)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(70, 19)
        Me.LblID.TabIndex = 2086
        Me.LblID.Text = "LblID"
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtPermintaan
        '
        Me.TxtPermintaan.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPermintaan.Location = New System.Drawing.Point(118, 116)
        Me.TxtPermintaan.MaxLength = 80
        Me.TxtPermintaan.Name = "TxtPermintaan"
        Me.TxtPermintaan.Size = New System.Drawing.Size(386, 23)
        Me.TxtPermintaan.TabIndex = 2084
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 2085
        Me.Label3.Text = "Permintaan"
        '
        'TxtTotal
        '
        Me.TxtTotal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(395, 339)
        Me.TxtTotal.MaxLength = 30
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(107, 23)
        Me.TxtTotal.TabIndex = 2083
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LKetBesar
        '
        Me.LKetBesar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader28})
        Me.LKetBesar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LKetBesar.FullRowSelect = True
        Me.LKetBesar.GridLines = True
        Me.LKetBesar.Location = New System.Drawing.Point(16, 189)
        Me.LKetBesar.Name = "LKetBesar"
        Me.LKetBesar.Size = New System.Drawing.Size(511, 148)
        Me.LKetBesar.TabIndex = 2082
        Me.LKetBesar.UseCompatibleStateImageBehavior = False
        Me.LKetBesar.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Keterangan Service"
        Me.ColumnHeader26.Width = 377
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Harga"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 106
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(16, 143)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(377, 21)
        Me.Label22.TabIndex = 2079
        Me.Label22.Text = "Keterangan Service"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHarga
        '
        Me.TxtHarga.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHarga.Location = New System.Drawing.Point(395, 165)
        Me.TxtHarga.MaxLength = 30
        Me.TxtHarga.Name = "TxtHarga"
        Me.TxtHarga.Size = New System.Drawing.Size(107, 23)
        Me.TxtHarga.TabIndex = 8
        Me.TxtHarga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtKet
        '
        Me.TxtKet.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKet.Location = New System.Drawing.Point(16, 165)
        Me.TxtKet.MaxLength = 30
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(378, 23)
        Me.TxtKet.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(395, 143)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 21)
        Me.Label17.TabIndex = 2081
        Me.Label17.Text = "Harga"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LKetKecil
        '
        Me.LKetKecil.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.LKetKecil.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LKetKecil.FullRowSelect = True
        Me.LKetKecil.GridLines = True
        Me.LKetKecil.Location = New System.Drawing.Point(794, 131)
        Me.LKetKecil.Name = "LKetKecil"
        Me.LKetKecil.Size = New System.Drawing.Size(511, 128)
        Me.LKetKecil.TabIndex = 2079
        Me.LKetKecil.UseCompatibleStateImageBehavior = False
        Me.LKetKecil.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Keterangan Service"
        Me.ColumnHeader4.Width = 376
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Harga"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 107
        '
        'BtnTampil
        '
        Me.BtnTampil.Location = New System.Drawing.Point(473, 8)
        Me.BtnTampil.Name = "BtnTampil"
        Me.BtnTampil.Size = New System.Drawing.Size(85, 24)
        Me.BtnTampil.TabIndex = 2080
        Me.BtnTampil.Text = "&Tampil"
        Me.BtnTampil.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Pic1)
        Me.GroupBox2.Controls.Add(Me.BtnRef)
        Me.GroupBox2.Controls.Add(Me.LvDetail)
        Me.GroupBox2.Controls.Add(Me.LvHeader)
        Me.GroupBox2.Location = New System.Drawing.Point(590, 53)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 366)
        Me.GroupBox2.TabIndex = 2081
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Service Cepat"
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(382, 233)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(119, 128)
        Me.Pic1.TabIndex = 2082
        Me.Pic1.TabStop = False
        '
        'BtnRef
        '
        Me.BtnRef.Location = New System.Drawing.Point(5, 337)
        Me.BtnRef.Name = "BtnRef"
        Me.BtnRef.Size = New System.Drawing.Size(85, 24)
        Me.BtnRef.TabIndex = 2081
        Me.BtnRef.Text = "Re&fresh"
        Me.BtnRef.UseVisualStyleBackColor = True
        '
        'LvDetail
        '
        Me.LvDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader13})
        Me.LvDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetail.FullRowSelect = True
        Me.LvDetail.GridLines = True
        Me.LvDetail.Location = New System.Drawing.Point(6, 233)
        Me.LvDetail.Name = "LvDetail"
        Me.LvDetail.Size = New System.Drawing.Size(374, 103)
        Me.LvDetail.TabIndex = 1
        Me.LvDetail.UseCompatibleStateImageBehavior = False
        Me.LvDetail.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Keterangan Service"
        Me.ColumnHeader12.Width = 250
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Harga"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 100
        '
        'LvHeader
        '
        Me.LvHeader.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader15, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader14})
        Me.LvHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvHeader.FullRowSelect = True
        Me.LvHeader.GridLines = True
        Me.LvHeader.Location = New System.Drawing.Point(6, 17)
        Me.LvHeader.Name = "LvHeader"
        Me.LvHeader.Size = New System.Drawing.Size(532, 214)
        Me.LvHeader.TabIndex = 0
        Me.LvHeader.UseCompatibleStateImageBehavior = False
        Me.LvHeader.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "ID"
        Me.ColumnHeader3.Width = 30
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "No.Faktur"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 130
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Tanggal"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 130
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Jenis"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 50
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Nama"
        Me.ColumnHeader8.Width = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "HP"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Teknisi"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Permintaan"
        Me.ColumnHeader11.Width = 300
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Kode Customer"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HapusToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.HapusToolStripMenuItem.Text = "&Batal"
        '
        'Service_Jam_Cepat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 474)
        Me.Controls.Add(Me.BtnTampil)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LCustomer)
        Me.Controls.Add(Me.LKetKecil)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TglFaktur)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Service_Jam_Cepat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Service Jam | Service Cepat **"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtNoFaktur As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TglFaktur As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LCustomer As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtKdCust As System.Windows.Forms.TextBox
    Friend WithEvents TxtNamaCust As System.Windows.Forms.TextBox
    Friend WithEvents TxtHP As System.Windows.Forms.TextBox
    Friend WithEvents CmbKCust As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTeknisi As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RBNew As System.Windows.Forms.RadioButton
    Friend WithEvents RBOld As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents TxtAcc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtHarga As System.Windows.Forms.TextBox
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LKetBesar As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LKetKecil As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents TxtPermintaan As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnTampil As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LvHeader As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnRef As System.Windows.Forms.Button
    Friend WithEvents LblID As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblNoFak As System.Windows.Forms.Label
End Class
