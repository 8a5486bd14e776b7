Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Transfer_Stock1
    Inherits System.Windows.Forms.Form

#Region "INISIALISASI"
    ''' <summary>
    ''' A class-level Dim is Private, so this single item reference is shared by every method of
    ''' this form.
    ''' </summary>
    Dim Lv As ListViewItem
#End Region

    ''' <summary>
    ''' InitializeComponent creates every control this form declares, so no code may touch those
    ''' fields before it returns, because until then they are Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its window handle and controls even if
        ' disposing the component container throws.
        Try
            ' Components are disposed only when called from Dispose rather than a finalizer,
            ' because other managed objects may already be finalized then. The container can also
            ' be Nothing when no component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposes every control in its Controls collection, and each group box
            ' disposes its own children, so the control fields need no separate disposal here.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtNoFaktur = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtScan = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmbAsal = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CmbTransit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbTujuan = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtKet = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBarang = New System.Windows.Forms.ListView()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtKdBarang = New System.Windows.Forms.TextBox()
        Me.TxtNamaBarang = New System.Windows.Forms.TextBox()
        Me.TxtStock = New System.Windows.Forms.TextBox()
        Me.TxtJlh = New System.Windows.Forms.TextBox()
        Me.TxtHJual = New System.Windows.Forms.TextBox()
        Me.TxtHBeli = New System.Windows.Forms.TextBox()
        Me.TxtNFP = New System.Windows.Forms.TextBox()
        Me.TxtUrut = New System.Windows.Forms.TextBox()
        Me.TxtTglBeli = New System.Windows.Forms.TextBox()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.L1 = New System.Windows.Forms.ListView()
        Me.TxtTotJlh = New System.Windows.Forms.TextBox()
        Me.BtnSimpan = New System.Windows.Forms.Button()
        Me.BtnHapus = New System.Windows.Forms.Button()
        Me.BtnCetak = New System.Windows.Forms.Button()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tanggal"
        '
        'Tgl1
        '
        Me.Tgl1.CustomFormat = "dd-MMM-yyyy"
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(120, 12)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(130, 23)
        Me.Tgl1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(270, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "No Faktur"
        '
        'TxtNoFaktur
        '
        Me.TxtNoFaktur.Location = New System.Drawing.Point(380, 12)
        Me.TxtNoFaktur.Name = "TxtNoFaktur"
        Me.TxtNoFaktur.Size = New System.Drawing.Size(150, 23)
        Me.TxtNoFaktur.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(550, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Scan QR Code"
        '
        'TxtScan
        '
        Me.TxtScan.Location = New System.Drawing.Point(660, 12)
        Me.TxtScan.Name = "TxtScan"
        Me.TxtScan.Size = New System.Drawing.Size(130, 23)
        Me.TxtScan.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Gudang Asal"
        '
        'CmbAsal
        '
        Me.CmbAsal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAsal.FormattingEnabled = True
        Me.CmbAsal.Location = New System.Drawing.Point(120, 41)
        Me.CmbAsal.Name = "CmbAsal"
        Me.CmbAsal.Size = New System.Drawing.Size(130, 24)
        Me.CmbAsal.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(270, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Gudang Transit"
        '
        'CmbTransit
        '
        Me.CmbTransit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTransit.FormattingEnabled = True
        Me.CmbTransit.Location = New System.Drawing.Point(380, 41)
        Me.CmbTransit.Name = "CmbTransit"
        Me.CmbTransit.Size = New System.Drawing.Size(150, 24)
        Me.CmbTransit.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(550, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Gudang Tujuan"
        '
        'CmbTujuan
        '
        Me.CmbTujuan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTujuan.FormattingEnabled = True
        Me.CmbTujuan.Location = New System.Drawing.Point(660, 41)
        Me.CmbTujuan.Name = "CmbTujuan"
        Me.CmbTujuan.Size = New System.Drawing.Size(130, 24)
        Me.CmbTujuan.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Keterangan"
        '
        'TxtKet
        '
        Me.TxtKet.Location = New System.Drawing.Point(120, 70)
        Me.TxtKet.Name = "TxtKet"
        Me.TxtKet.Size = New System.Drawing.Size(670, 23)
        Me.TxtKet.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LBarang)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TxtKdBarang)
        Me.GroupBox1.Controls.Add(Me.TxtNamaBarang)
        Me.GroupBox1.Controls.Add(Me.TxtStock)
        Me.GroupBox1.Controls.Add(Me.TxtJlh)
        Me.GroupBox1.Controls.Add(Me.TxtHJual)
        Me.GroupBox1.Controls.Add(Me.TxtHBeli)
        Me.GroupBox1.Controls.Add(Me.TxtNFP)
        Me.GroupBox1.Controls.Add(Me.TxtUrut)
        Me.GroupBox1.Controls.Add(Me.TxtTglBeli)
        Me.GroupBox1.Controls.Add(Me.L1)
        Me.GroupBox1.Controls.Add(Me.TxtTotJlh)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1000, 370)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Barang"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnSimpan)
        Me.GroupBox2.Controls.Add(Me.BtnHapus)
        Me.GroupBox2.Controls.Add(Me.BtnCetak)
        Me.GroupBox2.Controls.Add(Me.BtnRefresh)
        Me.GroupBox2.Controls.Add(Me.BtnExit)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 474)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1000, 52)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Barang"
        Me.ColumnHeader18.Width = 440
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Kode Barang"
        Me.ColumnHeader19.Width = 138
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Stock"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader25.Width = 60
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Satuan"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader31.Width = 0
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Harga Jual"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 91
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Harga Beli"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 91
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "NF Pembelian"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 110
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Urut"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 0
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Tgl Beli"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 0
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader25, Me.ColumnHeader31, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader9, Me.ColumnHeader12, Me.ColumnHeader14})
        Me.LBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.HideSelection = False
        Me.LBarang.Location = New System.Drawing.Point(11, 63)
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(940, 150)
        Me.LBarang.TabIndex = 0
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        Me.LBarang.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Kode Barang"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(149, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Nama Barang"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(589, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Stock"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(649, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Jumlah"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(709, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Harga Jual"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(800, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Harga Beli"
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Location = New System.Drawing.Point(11, 40)
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(138, 23)
        Me.TxtKdBarang.TabIndex = 7
        '
        'TxtNamaBarang
        '
        Me.TxtNamaBarang.Location = New System.Drawing.Point(149, 40)
        Me.TxtNamaBarang.Name = "TxtNamaBarang"
        Me.TxtNamaBarang.ReadOnly = True
        Me.TxtNamaBarang.Size = New System.Drawing.Size(440, 23)
        Me.TxtNamaBarang.TabIndex = 8
        '
        'TxtStock
        '
        Me.TxtStock.Location = New System.Drawing.Point(589, 40)
        Me.TxtStock.Name = "TxtStock"
        Me.TxtStock.ReadOnly = True
        Me.TxtStock.Size = New System.Drawing.Size(60, 23)
        Me.TxtStock.TabIndex = 9
        Me.TxtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtJlh
        '
        Me.TxtJlh.Location = New System.Drawing.Point(649, 40)
        Me.TxtJlh.Name = "TxtJlh"
        Me.TxtJlh.Size = New System.Drawing.Size(60, 23)
        Me.TxtJlh.TabIndex = 10
        Me.TxtJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHJual
        '
        Me.TxtHJual.Location = New System.Drawing.Point(709, 40)
        Me.TxtHJual.Name = "TxtHJual"
        Me.TxtHJual.Size = New System.Drawing.Size(91, 23)
        Me.TxtHJual.TabIndex = 11
        Me.TxtHJual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtHBeli
        '
        Me.TxtHBeli.Location = New System.Drawing.Point(800, 40)
        Me.TxtHBeli.Name = "TxtHBeli"
        Me.TxtHBeli.ReadOnly = True
        Me.TxtHBeli.Size = New System.Drawing.Size(91, 23)
        Me.TxtHBeli.TabIndex = 12
        Me.TxtHBeli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNFP
        '
        Me.TxtNFP.Location = New System.Drawing.Point(891, 40)
        Me.TxtNFP.Name = "TxtNFP"
        Me.TxtNFP.ReadOnly = True
        Me.TxtNFP.Size = New System.Drawing.Size(100, 23)
        Me.TxtNFP.TabIndex = 13
        Me.TxtNFP.Visible = False
        '
        'TxtUrut
        '
        Me.TxtUrut.Location = New System.Drawing.Point(891, 40)
        Me.TxtUrut.Name = "TxtUrut"
        Me.TxtUrut.ReadOnly = True
        Me.TxtUrut.Size = New System.Drawing.Size(100, 23)
        Me.TxtUrut.TabIndex = 14
        Me.TxtUrut.Visible = False
        '
        'TxtTglBeli
        '
        Me.TxtTglBeli.Location = New System.Drawing.Point(891, 40)
        Me.TxtTglBeli.Name = "TxtTglBeli"
        Me.TxtTglBeli.ReadOnly = True
        Me.TxtTglBeli.Size = New System.Drawing.Size(100, 23)
        Me.TxtTglBeli.TabIndex = 15
        Me.TxtTglBeli.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Barang"
        Me.ColumnHeader1.Width = 440
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kode Barang"
        Me.ColumnHeader2.Width = 138
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Jumlah"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 60
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Satuan"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 0
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Harga Jual"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 91
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Harga Beli"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 91
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "NF Pembelian"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 110
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Urut"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 0
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Tgl Beli"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 0
        '
        'L1
        '
        Me.L1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader8, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader13})
        Me.L1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L1.FullRowSelect = True
        Me.L1.GridLines = True
        Me.L1.HideSelection = False
        Me.L1.Location = New System.Drawing.Point(11, 63)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(978, 270)
        Me.L1.TabIndex = 16
        Me.L1.UseCompatibleStateImageBehavior = False
        Me.L1.View = System.Windows.Forms.View.Details
        '
        'TxtTotJlh
        '
        Me.TxtTotJlh.Location = New System.Drawing.Point(649, 337)
        Me.TxtTotJlh.Name = "TxtTotJlh"
        Me.TxtTotJlh.ReadOnly = True
        Me.TxtTotJlh.Size = New System.Drawing.Size(60, 23)
        Me.TxtTotJlh.TabIndex = 17
        Me.TxtTotJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(10, 16)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(90, 27)
        Me.BtnSimpan.TabIndex = 0
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(106, 16)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(90, 27)
        Me.BtnHapus.TabIndex = 1
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(202, 16)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(90, 27)
        Me.BtnCetak.TabIndex = 2
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(298, 16)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(90, 27)
        Me.BtnRefresh.TabIndex = 3
        Me.BtnRefresh.Text = "&Refresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(394, 16)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(90, 27)
        Me.BtnExit.TabIndex = 4
        Me.BtnExit.Text = "&Keluar"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'Transfer_Stock1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 534)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tgl1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtNoFaktur)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TxtScan)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmbAsal)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.CmbTransit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmbTujuan)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtKet)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Transfer_Stock1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Transfer Stock **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses. Assigning a
    ''' new control to a field moves those handlers to it. Friend makes the controls reachable from
    ''' other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because of the custom format "dd-MMM-yyyy", the picker shows a date such as 05-Jan-2024
    ''' rather than the system's long date.
    ''' </summary>
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtNoFaktur As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' DropDownList style lets the user pick only items already in the list and never type free
    ''' text. The same applies to CmbTujuan and CmbTransit.
    ''' </summary>
    Friend WithEvents CmbAsal As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTujuan As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtJlh As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtNamaBarang As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtHJual As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Columns follow the AddRange order, not the field order: Barang is the item text (index 0),
    ''' then Kode Barang 1, Jumlah 2, Satuan 3, Harga Jual 4, Harga Beli 5, NF Pembelian 6, Urut 7
    ''' and Tgl Beli 8. The width-0 columns stay hidden but still carry their subitem values.
    ''' </summary>
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The ampersand in each button caption sets its Alt access key: Keluar (Alt+K), Refresh
    ''' (Alt+R), Cetak (Alt+C), Hapus (Alt+H) and Simpan (Alt+S).
    ''' </summary>
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    ''' <summary>
    ''' LBarang starts hidden at the same point as L1 inside GroupBox1. It was added to that group
    ''' box first, so it sits above L1 in z-order when shown. Its column layout matches L1, except
    ''' that Stock replaces Jumlah at index 2.
    ''' </summary>
    Friend WithEvents LBarang As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtHBeli As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The read-only fields TxtStock, TxtNamaBarang and TxtHBeli can be changed only by code, while
    ''' TxtKdBarang, TxtJlh and TxtHJual accept typing.
    ''' </summary>
    Friend WithEvents TxtStock As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbTransit As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' TxtNFP, TxtUrut and TxtTglBeli are hidden, read-only and stacked at the same location, so
    ''' they hold values without ever being seen.
    ''' </summary>
    Friend WithEvents TxtNFP As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtUrut As System.Windows.Forms.TextBox
    Friend WithEvents TxtScan As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TxtTotJlh is read-only and sits directly below TxtJlh at the same x position of 649.
    ''' </summary>
    Friend WithEvents TxtTotJlh As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTglBeli As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
End Class
