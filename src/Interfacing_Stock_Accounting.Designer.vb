<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Interfacing_Stock_Accounting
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
        Me.BtnUpdate = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.CmbDiscBeli = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CmbDiscJual = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbCustUmum = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbRJual = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CmbPenjualan = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CmbPendLL = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmbRBeli = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CmbPPNMasuk = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmbPersediaan = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.L1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbHPP = New System.Windows.Forms.ComboBox
        Me.CmbPenjDO = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.CmbChargeEDC = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label12 = New System.Windows.Forms.Label
        Me.CmbBarang = New System.Windows.Forms.ComboBox
        Me.CmbJasa = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnUpdate
        '
        Me.BtnUpdate.Location = New System.Drawing.Point(10, 444)
        Me.BtnUpdate.Name = "BtnUpdate"
        Me.BtnUpdate.Size = New System.Drawing.Size(133, 23)
        Me.BtnUpdate.TabIndex = 12
        Me.BtnUpdate.Text = "&Update"
        Me.BtnUpdate.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(142, 444)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(133, 23)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'CmbDiscBeli
        '
        Me.CmbDiscBeli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDiscBeli.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbDiscBeli.FormattingEnabled = True
        Me.CmbDiscBeli.Location = New System.Drawing.Point(243, 93)
        Me.CmbDiscBeli.Name = "CmbDiscBeli"
        Me.CmbDiscBeli.Size = New System.Drawing.Size(393, 22)
        Me.CmbDiscBeli.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(78, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 14)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Diskon Pembelian"
        '
        'CmbDiscJual
        '
        Me.CmbDiscJual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDiscJual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbDiscJual.FormattingEnabled = True
        Me.CmbDiscJual.Location = New System.Drawing.Point(243, 233)
        Me.CmbDiscJual.Name = "CmbDiscJual"
        Me.CmbDiscJual.Size = New System.Drawing.Size(393, 22)
        Me.CmbDiscJual.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(78, 236)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 14)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Diskon Penjualan"
        '
        'CmbCustUmum
        '
        Me.CmbCustUmum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCustUmum.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCustUmum.FormattingEnabled = True
        Me.CmbCustUmum.Location = New System.Drawing.Point(243, 261)
        Me.CmbCustUmum.Name = "CmbCustUmum"
        Me.CmbCustUmum.Size = New System.Drawing.Size(393, 22)
        Me.CmbCustUmum.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(78, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 14)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Customer Umum"
        '
        'CmbRJual
        '
        Me.CmbRJual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRJual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbRJual.FormattingEnabled = True
        Me.CmbRJual.Location = New System.Drawing.Point(243, 205)
        Me.CmbRJual.Name = "CmbRJual"
        Me.CmbRJual.Size = New System.Drawing.Size(393, 22)
        Me.CmbRJual.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(78, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 14)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Retur Penjualan"
        '
        'CmbPenjualan
        '
        Me.CmbPenjualan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPenjualan.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPenjualan.FormattingEnabled = True
        Me.CmbPenjualan.Location = New System.Drawing.Point(243, 149)
        Me.CmbPenjualan.Name = "CmbPenjualan"
        Me.CmbPenjualan.Size = New System.Drawing.Size(393, 22)
        Me.CmbPenjualan.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(78, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 14)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Penjualan"
        '
        'CmbPendLL
        '
        Me.CmbPendLL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPendLL.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPendLL.FormattingEnabled = True
        Me.CmbPendLL.Location = New System.Drawing.Point(243, 121)
        Me.CmbPendLL.Name = "CmbPendLL"
        Me.CmbPendLL.Size = New System.Drawing.Size(393, 22)
        Me.CmbPendLL.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(78, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 14)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Pendapatan Lain2"
        '
        'CmbRBeli
        '
        Me.CmbRBeli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRBeli.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbRBeli.FormattingEnabled = True
        Me.CmbRBeli.Location = New System.Drawing.Point(243, 65)
        Me.CmbRBeli.Name = "CmbRBeli"
        Me.CmbRBeli.Size = New System.Drawing.Size(393, 22)
        Me.CmbRBeli.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(78, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 14)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Retur Pembelian"
        '
        'CmbPPNMasuk
        '
        Me.CmbPPNMasuk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPPNMasuk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPPNMasuk.FormattingEnabled = True
        Me.CmbPPNMasuk.Location = New System.Drawing.Point(243, 37)
        Me.CmbPPNMasuk.Name = "CmbPPNMasuk"
        Me.CmbPPNMasuk.Size = New System.Drawing.Size(393, 22)
        Me.CmbPPNMasuk.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(78, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "PPN Masukan"
        '
        'CmbPersediaan
        '
        Me.CmbPersediaan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPersediaan.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPersediaan.FormattingEnabled = True
        Me.CmbPersediaan.Location = New System.Drawing.Point(243, 9)
        Me.CmbPersediaan.Name = "CmbPersediaan"
        Me.CmbPersediaan.Size = New System.Drawing.Size(393, 22)
        Me.CmbPersediaan.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(78, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 14)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Persediaan Barang"
        '
        'L1
        '
        Me.L1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.L1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L1.FullRowSelect = True
        Me.L1.GridLines = True
        Me.L1.Location = New System.Drawing.Point(6, 6)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(724, 386)
        Me.L1.TabIndex = 21
        Me.L1.UseCompatibleStateImageBehavior = False
        Me.L1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Jurnal"
        Me.ColumnHeader1.Width = 132
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Account"
        Me.ColumnHeader2.Width = 370
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Debit"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 95
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kredit"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 95
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(10, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(743, 434)
        Me.TabControl1.TabIndex = 22
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.CmbBarang)
        Me.TabPage1.Controls.Add(Me.CmbJasa)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.CmbHPP)
        Me.TabPage1.Controls.Add(Me.CmbPenjDO)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.CmbDiscBeli)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.CmbDiscJual)
        Me.TabPage1.Controls.Add(Me.CmbPersediaan)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.CmbChargeEDC)
        Me.TabPage1.Controls.Add(Me.CmbPPNMasuk)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.CmbCustUmum)
        Me.TabPage1.Controls.Add(Me.CmbRBeli)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.CmbRJual)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.CmbPenjualan)
        Me.TabPage1.Controls.Add(Me.CmbPendLL)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(735, 405)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Account"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(78, 320)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 14)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "HPP"
        '
        'CmbHPP
        '
        Me.CmbHPP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHPP.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbHPP.FormattingEnabled = True
        Me.CmbHPP.Location = New System.Drawing.Point(243, 317)
        Me.CmbHPP.Name = "CmbHPP"
        Me.CmbHPP.Size = New System.Drawing.Size(393, 22)
        Me.CmbHPP.TabIndex = 12
        '
        'CmbPenjDO
        '
        Me.CmbPenjDO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPenjDO.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPenjDO.FormattingEnabled = True
        Me.CmbPenjDO.Location = New System.Drawing.Point(243, 177)
        Me.CmbPenjDO.Name = "CmbPenjDO"
        Me.CmbPenjDO.Size = New System.Drawing.Size(393, 22)
        Me.CmbPenjDO.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(78, 180)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 14)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Penjualan DO"
        '
        'CmbChargeEDC
        '
        Me.CmbChargeEDC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbChargeEDC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbChargeEDC.FormattingEnabled = True
        Me.CmbChargeEDC.Location = New System.Drawing.Point(243, 289)
        Me.CmbChargeEDC.Name = "CmbChargeEDC"
        Me.CmbChargeEDC.Size = New System.Drawing.Size(393, 22)
        Me.CmbChargeEDC.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(78, 292)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 14)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Charge EDC"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.L1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(735, 398)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Jurnal"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(78, 375)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(156, 14)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Pendapatan Barang Service"
        '
        'CmbBarang
        '
        Me.CmbBarang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBarang.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBarang.FormattingEnabled = True
        Me.CmbBarang.Location = New System.Drawing.Point(243, 372)
        Me.CmbBarang.Name = "CmbBarang"
        Me.CmbBarang.Size = New System.Drawing.Size(393, 22)
        Me.CmbBarang.TabIndex = 27
        '
        'CmbJasa
        '
        Me.CmbJasa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJasa.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJasa.FormattingEnabled = True
        Me.CmbJasa.Location = New System.Drawing.Point(243, 344)
        Me.CmbJasa.Name = "CmbJasa"
        Me.CmbJasa.Size = New System.Drawing.Size(393, 22)
        Me.CmbJasa.TabIndex = 26
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(78, 347)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(141, 14)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Pendapatan Jasa Service"
        '
        'Interfacing_Stock_Accounting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(773, 477)
        Me.Controls.Add(Me.BtnUpdate)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Interfacing_Stock_Accounting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Interfacing Stock to Accounting"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnUpdate As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents CmbRJual As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmbPenjualan As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CmbPendLL As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbRBeli As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbPPNMasuk As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbPersediaan As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbCustUmum As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbDiscJual As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbDiscBeli As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CmbPenjDO As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CmbChargeEDC As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbHPP As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CmbBarang As System.Windows.Forms.ComboBox
    Friend WithEvents CmbJasa As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
