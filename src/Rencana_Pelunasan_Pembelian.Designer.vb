<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Rencana_Pelunasan_Pembelian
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtAlamat = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtNamaSupplier = New System.Windows.Forms.TextBox
        Me.TxtKdSupplier = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtRek = New System.Windows.Forms.TextBox
        Me.LHutang = New System.Windows.Forms.ListView
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.CMSHutang = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PersenDiskonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NominalDiskonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BayarSebagianHutangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtKodePP = New System.Windows.Forms.TextBox
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.BtnHapus = New System.Windows.Forms.Button
        Me.BtnKosong = New System.Windows.Forms.Button
        Me.BtnKeluar = New System.Windows.Forms.Button
        Me.LvSupplier = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Label5 = New System.Windows.Forms.Label
        Me.TglPP = New System.Windows.Forms.DateTimePicker
        Me.TxtGTotal = New System.Windows.Forms.TextBox
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtKodeVoucher = New System.Windows.Forms.TextBox
        Me.CMSHutang.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Alamat"
        '
        'TxtAlamat
        '
        Me.TxtAlamat.Location = New System.Drawing.Point(115, 88)
        Me.TxtAlamat.MaxLength = 10
        Me.TxtAlamat.Name = "TxtAlamat"
        Me.TxtAlamat.ReadOnly = True
        Me.TxtAlamat.Size = New System.Drawing.Size(369, 23)
        Me.TxtAlamat.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Kode Supplier"
        '
        'TxtNamaSupplier
        '
        Me.TxtNamaSupplier.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNamaSupplier.Location = New System.Drawing.Point(215, 63)
        Me.TxtNamaSupplier.Name = "TxtNamaSupplier"
        Me.TxtNamaSupplier.Size = New System.Drawing.Size(269, 23)
        Me.TxtNamaSupplier.TabIndex = 2
        '
        'TxtKdSupplier
        '
        Me.TxtKdSupplier.Location = New System.Drawing.Point(115, 63)
        Me.TxtKdSupplier.MaxLength = 10
        Me.TxtKdSupplier.Name = "TxtKdSupplier"
        Me.TxtKdSupplier.Size = New System.Drawing.Size(97, 23)
        Me.TxtKdSupplier.TabIndex = 1
        Me.TxtKdSupplier.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Rekening"
        '
        'TxtRek
        '
        Me.TxtRek.Location = New System.Drawing.Point(115, 113)
        Me.TxtRek.MaxLength = 10
        Me.TxtRek.Name = "TxtRek"
        Me.TxtRek.ReadOnly = True
        Me.TxtRek.Size = New System.Drawing.Size(369, 23)
        Me.TxtRek.TabIndex = 13
        '
        'LHutang
        '
        Me.LHutang.CheckBoxes = True
        Me.LHutang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader3, Me.ColumnHeader17, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader7, Me.ColumnHeader6, Me.ColumnHeader8})
        Me.LHutang.ContextMenuStrip = Me.CMSHutang
        Me.LHutang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LHutang.FullRowSelect = True
        Me.LHutang.GridLines = True
        Me.LHutang.Location = New System.Drawing.Point(16, 140)
        Me.LHutang.Name = "LHutang"
        Me.LHutang.Size = New System.Drawing.Size(680, 334)
        Me.LHutang.TabIndex = 3
        Me.TT.SetToolTip(Me.LHutang, "Klik kanan untuk input diskon")
        Me.LHutang.UseCompatibleStateImageBehavior = False
        Me.LHutang.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "No Faktur"
        Me.ColumnHeader14.Width = 95
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Tanggal"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Tanggal JT"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Nilai Faktur"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "PPN"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "% Diskon"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Rp % Diskon"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 75
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Rp Diskon"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Sisa"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 70
        '
        'CMSHutang
        '
        Me.CMSHutang.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PersenDiskonToolStripMenuItem, Me.NominalDiskonToolStripMenuItem, Me.BayarSebagianHutangToolStripMenuItem})
        Me.CMSHutang.Name = "CMSHutang"
        Me.CMSHutang.Size = New System.Drawing.Size(198, 70)
        '
        'PersenDiskonToolStripMenuItem
        '
        Me.PersenDiskonToolStripMenuItem.Name = "PersenDiskonToolStripMenuItem"
        Me.PersenDiskonToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.PersenDiskonToolStripMenuItem.Text = "&Persen Diskon"
        '
        'NominalDiskonToolStripMenuItem
        '
        Me.NominalDiskonToolStripMenuItem.Name = "NominalDiskonToolStripMenuItem"
        Me.NominalDiskonToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.NominalDiskonToolStripMenuItem.Text = "&Nominal Diskon"
        '
        'BayarSebagianHutangToolStripMenuItem
        '
        Me.BayarSebagianHutangToolStripMenuItem.Name = "BayarSebagianHutangToolStripMenuItem"
        Me.BayarSebagianHutangToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.BayarSebagianHutangToolStripMenuItem.Text = "&Bayar Sebagian Hutang"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Kode PP"
        '
        'TxtKodePP
        '
        Me.TxtKodePP.Location = New System.Drawing.Point(115, 33)
        Me.TxtKodePP.MaxLength = 10
        Me.TxtKodePP.Name = "TxtKodePP"
        Me.TxtKodePP.Size = New System.Drawing.Size(130, 23)
        Me.TxtKodePP.TabIndex = 200
        Me.TxtKodePP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(15, 475)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(74, 24)
        Me.BtnSimpan.TabIndex = 4
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'BtnHapus
        '
        Me.BtnHapus.Location = New System.Drawing.Point(88, 475)
        Me.BtnHapus.Name = "BtnHapus"
        Me.BtnHapus.Size = New System.Drawing.Size(74, 24)
        Me.BtnHapus.TabIndex = 5
        Me.BtnHapus.Text = "&Hapus"
        Me.BtnHapus.UseVisualStyleBackColor = True
        '
        'BtnKosong
        '
        Me.BtnKosong.Location = New System.Drawing.Point(246, 475)
        Me.BtnKosong.Name = "BtnKosong"
        Me.BtnKosong.Size = New System.Drawing.Size(112, 24)
        Me.BtnKosong.TabIndex = 7
        Me.BtnKosong.Text = "&Bersihkan Form"
        Me.BtnKosong.UseVisualStyleBackColor = True
        '
        'BtnKeluar
        '
        Me.BtnKeluar.Location = New System.Drawing.Point(357, 475)
        Me.BtnKeluar.Name = "BtnKeluar"
        Me.BtnKeluar.Size = New System.Drawing.Size(74, 24)
        Me.BtnKeluar.TabIndex = 8
        Me.BtnKeluar.Text = "&Keluar"
        Me.BtnKeluar.UseVisualStyleBackColor = True
        '
        'LvSupplier
        '
        Me.LvSupplier.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LvSupplier.FullRowSelect = True
        Me.LvSupplier.GridLines = True
        Me.LvSupplier.Location = New System.Drawing.Point(725, 66)
        Me.LvSupplier.Name = "LvSupplier"
        Me.LvSupplier.Size = New System.Drawing.Size(402, 168)
        Me.LvSupplier.TabIndex = 32
        Me.LvSupplier.UseCompatibleStateImageBehavior = False
        Me.LvSupplier.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode Supplier"
        Me.ColumnHeader1.Width = 97
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nama"
        Me.ColumnHeader2.Width = 270
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Tanggal"
        '
        'TglPP
        '
        Me.TglPP.Location = New System.Drawing.Point(115, 8)
        Me.TglPP.Name = "TglPP"
        Me.TglPP.Size = New System.Drawing.Size(200, 23)
        Me.TglPP.TabIndex = 100
        '
        'TxtGTotal
        '
        Me.TxtGTotal.Location = New System.Drawing.Point(545, 476)
        Me.TxtGTotal.MaxLength = 10
        Me.TxtGTotal.Name = "TxtGTotal"
        Me.TxtGTotal.ReadOnly = True
        Me.TxtGTotal.Size = New System.Drawing.Size(130, 23)
        Me.TxtGTotal.TabIndex = 34
        Me.TxtGTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(161, 475)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(86, 24)
        Me.BtnCetak.TabIndex = 6
        Me.BtnCetak.Text = "&Cetak Ulang"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(260, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 16)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Kode Voucher"
        '
        'TxtKodeVoucher
        '
        Me.TxtKodeVoucher.Location = New System.Drawing.Point(354, 33)
        Me.TxtKodeVoucher.MaxLength = 10
        Me.TxtKodeVoucher.Name = "TxtKodeVoucher"
        Me.TxtKodeVoucher.ReadOnly = True
        Me.TxtKodeVoucher.Size = New System.Drawing.Size(130, 23)
        Me.TxtKodeVoucher.TabIndex = 35
        Me.TxtKodeVoucher.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Rencana_Pelunasan_Pembelian
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 512)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtKodeVoucher)
        Me.Controls.Add(Me.BtnCetak)
        Me.Controls.Add(Me.TglPP)
        Me.Controls.Add(Me.TxtGTotal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BtnKeluar)
        Me.Controls.Add(Me.LvSupplier)
        Me.Controls.Add(Me.BtnKosong)
        Me.Controls.Add(Me.BtnSimpan)
        Me.Controls.Add(Me.BtnHapus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtKodePP)
        Me.Controls.Add(Me.LHutang)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtRek)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtAlamat)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtNamaSupplier)
        Me.Controls.Add(Me.TxtKdSupplier)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Rencana_Pelunasan_Pembelian"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Rencana Pelunasan Pembelian **"
        Me.CMSHutang.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtAlamat As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtNamaSupplier As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdSupplier As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtRek As System.Windows.Forms.TextBox
    Friend WithEvents LHutang As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtKodePP As System.Windows.Forms.TextBox
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnKosong As System.Windows.Forms.Button
    Friend WithEvents BtnKeluar As System.Windows.Forms.Button
    Friend WithEvents LvSupplier As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TglPP As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtGTotal As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CMSHutang As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PersenDiskonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NominalDiskonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtKodeVoucher As System.Windows.Forms.TextBox
    Friend WithEvents BayarSebagianHutangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
