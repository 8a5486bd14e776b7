<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cetak_QR_Code_Requested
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbParam = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.BtnCari = New System.Windows.Forms.Button
        Me.Lv1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BtnTambah = New System.Windows.Forms.Button
        Me.Lv2 = New System.Windows.Forms.ListView
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UbahJumlahCetakQRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BatalkanRequestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnPrint = New System.Windows.Forms.Button
        Me.ChkAll = New System.Windows.Forms.CheckBox
        Me.BtnClearAll = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtGStock = New System.Windows.Forms.TextBox
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.TxtGJlh = New System.Windows.Forms.TextBox
        Me.TxtGReq = New System.Windows.Forms.TextBox
        Me.CmbOto = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TglRequest = New System.Windows.Forms.DateTimePicker
        Me.LblY = New System.Windows.Forms.Label
        Me.LblX = New System.Windows.Forms.Label
        Me.LblT = New System.Windows.Forms.Label
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Parameter Pencarian"
        '
        'CmbParam
        '
        Me.CmbParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParam.FormattingEnabled = True
        Me.CmbParam.Location = New System.Drawing.Point(142, 37)
        Me.CmbParam.Name = "CmbParam"
        Me.CmbParam.Size = New System.Drawing.Size(121, 24)
        Me.CmbParam.TabIndex = 101
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(269, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Value"
        '
        'TxtValue
        '
        Me.TxtValue.Location = New System.Drawing.Point(317, 38)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(170, 23)
        Me.TxtValue.TabIndex = 1
        '
        'BtnCari
        '
        Me.BtnCari.Location = New System.Drawing.Point(488, 37)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(75, 25)
        Me.BtnCari.TabIndex = 5
        Me.BtnCari.Text = "&Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        '
        'Lv1
        '
        Me.Lv1.CheckBoxes = True
        Me.Lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader25, Me.ColumnHeader21, Me.ColumnHeader19})
        Me.Lv1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lv1.FullRowSelect = True
        Me.Lv1.GridLines = True
        Me.Lv1.Location = New System.Drawing.Point(12, 63)
        Me.Lv1.Name = "Lv1"
        Me.Lv1.Size = New System.Drawing.Size(962, 198)
        Me.Lv1.TabIndex = 6
        Me.Lv1.UseCompatibleStateImageBehavior = False
        Me.Lv1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No Faktur"
        Me.ColumnHeader1.Width = 110
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kode SO"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Jenis"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Merk"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 110
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kategori"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kode Barang"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 140
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Kode Modal"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 70
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Kode Supp"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Stock"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 45
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Jlh TS"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader25.Width = 45
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "H.Jual"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 70
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Urutan"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnTambah
        '
        Me.BtnTambah.Location = New System.Drawing.Point(97, 261)
        Me.BtnTambah.Name = "BtnTambah"
        Me.BtnTambah.Size = New System.Drawing.Size(75, 23)
        Me.BtnTambah.TabIndex = 8
        Me.BtnTambah.Text = "&Tambah"
        Me.BtnTambah.UseVisualStyleBackColor = True
        '
        'Lv2
        '
        Me.Lv2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader22, Me.ColumnHeader20, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28})
        Me.Lv2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Lv2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lv2.FullRowSelect = True
        Me.Lv2.GridLines = True
        Me.Lv2.Location = New System.Drawing.Point(11, 284)
        Me.Lv2.Name = "Lv2"
        Me.Lv2.Size = New System.Drawing.Size(1092, 198)
        Me.Lv2.TabIndex = 9
        Me.Lv2.UseCompatibleStateImageBehavior = False
        Me.Lv2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "No Faktur"
        Me.ColumnHeader10.Width = 100
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Kode SO"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Jenis"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 70
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Merk"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 110
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Kategori"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 80
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Kode Barang"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 140
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Kode Modal"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader16.Width = 70
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Kode Supp"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 70
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Stock"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 45
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Jlh TS"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader23.Width = 45
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Req"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 45
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "H.Jual"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader22.Width = 70
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Urutan"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 0
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Parameter"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader26.Width = 0
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "No Req"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 70
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Oto"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 50
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UbahJumlahCetakQRToolStripMenuItem, Me.BatalkanRequestToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(196, 48)
        '
        'UbahJumlahCetakQRToolStripMenuItem
        '
        Me.UbahJumlahCetakQRToolStripMenuItem.Name = "UbahJumlahCetakQRToolStripMenuItem"
        Me.UbahJumlahCetakQRToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.UbahJumlahCetakQRToolStripMenuItem.Text = "&Ubah Jumlah Cetak QR"
        '
        'BatalkanRequestToolStripMenuItem
        '
        Me.BatalkanRequestToolStripMenuItem.Name = "BatalkanRequestToolStripMenuItem"
        Me.BatalkanRequestToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.BatalkanRequestToolStripMenuItem.Text = "&Batalkan Request"
        '
        'BtnPrint
        '
        Me.BtnPrint.Location = New System.Drawing.Point(340, 506)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(120, 26)
        Me.BtnPrint.TabIndex = 13
        Me.BtnPrint.Text = "&Print QR Code"
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'ChkAll
        '
        Me.ChkAll.AutoSize = True
        Me.ChkAll.Location = New System.Drawing.Point(12, 263)
        Me.ChkAll.Name = "ChkAll"
        Me.ChkAll.Size = New System.Drawing.Size(79, 20)
        Me.ChkAll.TabIndex = 7
        Me.ChkAll.Text = "Check All"
        Me.ChkAll.UseVisualStyleBackColor = True
        '
        'BtnClearAll
        '
        Me.BtnClearAll.Location = New System.Drawing.Point(459, 506)
        Me.BtnClearAll.Name = "BtnClearAll"
        Me.BtnClearAll.Size = New System.Drawing.Size(120, 26)
        Me.BtnClearAll.TabIndex = 14
        Me.BtnClearAll.Text = "&Refresh"
        Me.BtnClearAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(534, 266)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(422, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "** Klik kanan pada item di tabel bawah untuk mengubah jumlah cetak QR"
        '
        'TxtGStock
        '
        Me.TxtGStock.Location = New System.Drawing.Point(723, 483)
        Me.TxtGStock.Name = "TxtGStock"
        Me.TxtGStock.ReadOnly = True
        Me.TxtGStock.Size = New System.Drawing.Size(45, 23)
        Me.TxtGStock.TabIndex = 12
        Me.TxtGStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(221, 506)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(120, 26)
        Me.BtnSimpan.TabIndex = 11
        Me.BtnSimpan.Text = "&Simpan Request"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'TxtGJlh
        '
        Me.TxtGJlh.Location = New System.Drawing.Point(769, 483)
        Me.TxtGJlh.Name = "TxtGJlh"
        Me.TxtGJlh.ReadOnly = True
        Me.TxtGJlh.Size = New System.Drawing.Size(45, 23)
        Me.TxtGJlh.TabIndex = 14
        Me.TxtGJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtGReq
        '
        Me.TxtGReq.Location = New System.Drawing.Point(815, 483)
        Me.TxtGReq.Name = "TxtGReq"
        Me.TxtGReq.ReadOnly = True
        Me.TxtGReq.Size = New System.Drawing.Size(45, 23)
        Me.TxtGReq.TabIndex = 15
        Me.TxtGReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbOto
        '
        Me.CmbOto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbOto.FormattingEnabled = True
        Me.CmbOto.Location = New System.Drawing.Point(100, 507)
        Me.CmbOto.Name = "CmbOto"
        Me.CmbOto.Size = New System.Drawing.Size(121, 24)
        Me.CmbOto.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 510)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Otorisasi Oleh"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Tanggal"
        '
        'TglRequest
        '
        Me.TglRequest.Location = New System.Drawing.Point(69, 5)
        Me.TglRequest.Name = "TglRequest"
        Me.TglRequest.Size = New System.Drawing.Size(200, 23)
        Me.TglRequest.TabIndex = 100
        '
        'LblY
        '
        Me.LblY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblY.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblY.Location = New System.Drawing.Point(127, 483)
        Me.LblY.Name = "LblY"
        Me.LblY.Size = New System.Drawing.Size(85, 21)
        Me.LblY.TabIndex = 102
        Me.LblY.Text = "Y -> Disetujui"
        Me.LblY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblX
        '
        Me.LblX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblX.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblX.Location = New System.Drawing.Point(213, 483)
        Me.LblX.Name = "LblX"
        Me.LblX.Size = New System.Drawing.Size(85, 21)
        Me.LblX.TabIndex = 103
        Me.LblX.Text = "X -> Ditolak"
        Me.LblX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblT
        '
        Me.LblT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblT.Location = New System.Drawing.Point(11, 483)
        Me.LblT.Name = "LblT"
        Me.LblT.Size = New System.Drawing.Size(115, 21)
        Me.LblT.TabIndex = 104
        Me.LblT.Text = "T -> Belum Otorisasi"
        Me.LblT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cetak_QR_Code_Requested
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1115, 542)
        Me.Controls.Add(Me.LblT)
        Me.Controls.Add(Me.LblX)
        Me.Controls.Add(Me.LblY)
        Me.Controls.Add(Me.TglRequest)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CmbOto)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtGReq)
        Me.Controls.Add(Me.TxtGJlh)
        Me.Controls.Add(Me.BtnSimpan)
        Me.Controls.Add(Me.BtnClearAll)
        Me.Controls.Add(Me.TxtGStock)
        Me.Controls.Add(Me.ChkAll)
        Me.Controls.Add(Me.BtnPrint)
        Me.Controls.Add(Me.Lv2)
        Me.Controls.Add(Me.BtnTambah)
        Me.Controls.Add(Me.Lv1)
        Me.Controls.Add(Me.BtnCari)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmbParam)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Cetak_QR_Code_Requested"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Cetak QR Code By Request **"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbParam As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents BtnCari As System.Windows.Forms.Button
    Friend WithEvents Lv1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnTambah As System.Windows.Forms.Button
    Friend WithEvents Lv2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents ChkAll As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnClearAll As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UbahJumlahCetakQRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtGStock As System.Windows.Forms.TextBox
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtGJlh As System.Windows.Forms.TextBox
    Friend WithEvents TxtGReq As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbOto As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TglRequest As System.Windows.Forms.DateTimePicker
    Friend WithEvents BatalkanRequestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblY As System.Windows.Forms.Label
    Friend WithEvents LblX As System.Windows.Forms.Label
    Friend WithEvents LblT As System.Windows.Forms.Label
End Class
