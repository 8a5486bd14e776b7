<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Master_Barang_Ubah_HJual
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
        Me.TxtKdBrg = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.LvBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LvBarang1 = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtHJual = New System.Windows.Forms.TextBox
        Me.BtnUpdate = New System.Windows.Forms.Button
        Me.ChkAll = New System.Windows.Forms.CheckBox
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.LvDetails = New System.Windows.Forms.ListView
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ChkUbah = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'TxtKdBrg
        '
        Me.TxtKdBrg.Location = New System.Drawing.Point(101, 4)
        Me.TxtKdBrg.MaxLength = 50
        Me.TxtKdBrg.Name = "TxtKdBrg"
        Me.TxtKdBrg.Size = New System.Drawing.Size(172, 23)
        Me.TxtKdBrg.TabIndex = 42
        Me.TxtKdBrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Kode Barang"
        '
        'LvBarang
        '
        Me.LvBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.LvBarang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvBarang.FullRowSelect = True
        Me.LvBarang.GridLines = True
        Me.LvBarang.Location = New System.Drawing.Point(12, 544)
        Me.LvBarang.Name = "LvBarang"
        Me.LvBarang.Size = New System.Drawing.Size(615, 215)
        Me.LvBarang.TabIndex = 43
        Me.LvBarang.UseCompatibleStateImageBehavior = False
        Me.LvBarang.View = System.Windows.Forms.View.Details
        Me.LvBarang.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Jenis"
        Me.ColumnHeader1.Width = 68
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Merk"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 134
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Kategori"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 84
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kode Barang"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kd Supplier"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 74
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kode Modal"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 75
        '
        'LvBarang1
        '
        Me.LvBarang1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16})
        Me.LvBarang1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvBarang1.FullRowSelect = True
        Me.LvBarang1.GridLines = True
        Me.LvBarang1.Location = New System.Drawing.Point(12, 30)
        Me.LvBarang1.Name = "LvBarang1"
        Me.LvBarang1.Size = New System.Drawing.Size(887, 232)
        Me.LvBarang1.TabIndex = 44
        Me.LvBarang1.UseCompatibleStateImageBehavior = False
        Me.LvBarang1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Cabang"
        Me.ColumnHeader13.Width = 81
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Jenis"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 68
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Merk"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 134
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Kategori"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 86
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Kode Barang"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Kd Supplier"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 74
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Kode Modal"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 75
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Stock"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 43
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "H.Beli"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 75
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "H.Jual"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 75
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(695, 431)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 16)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Harga Jual Baru"
        '
        'TxtHJual
        '
        Me.TxtHJual.Location = New System.Drawing.Point(799, 428)
        Me.TxtHJual.Name = "TxtHJual"
        Me.TxtHJual.Size = New System.Drawing.Size(100, 23)
        Me.TxtHJual.TabIndex = 46
        Me.TxtHJual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnUpdate
        '
        Me.BtnUpdate.Location = New System.Drawing.Point(798, 451)
        Me.BtnUpdate.Name = "BtnUpdate"
        Me.BtnUpdate.Size = New System.Drawing.Size(102, 24)
        Me.BtnUpdate.TabIndex = 47
        Me.BtnUpdate.Text = "&Update"
        Me.BtnUpdate.UseVisualStyleBackColor = True
        '
        'ChkAll
        '
        Me.ChkAll.AutoSize = True
        Me.ChkAll.Location = New System.Drawing.Point(12, 429)
        Me.ChkAll.Name = "ChkAll"
        Me.ChkAll.Size = New System.Drawing.Size(79, 20)
        Me.ChkAll.TabIndex = 48
        Me.ChkAll.Text = "Check All"
        Me.ChkAll.UseVisualStyleBackColor = True
        '
        'Tgl2
        '
        Me.Tgl2.CustomFormat = "dddd, dd MMMM yyyy"
        Me.Tgl2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl2.Location = New System.Drawing.Point(344, 451)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(201, 23)
        Me.Tgl2.TabIndex = 51
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(315, 455)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 16)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "s/d"
        '
        'Tgl1
        '
        Me.Tgl1.CustomFormat = "dddd, dd MMMM yyyy"
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(111, 451)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(201, 23)
        Me.Tgl1.TabIndex = 49
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 454)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Tanggal Update"
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(110, 474)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(96, 25)
        Me.BtnCetak.TabIndex = 53
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'LvDetails
        '
        Me.LvDetails.CheckBoxes = True
        Me.LvDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader37, Me.ColumnHeader36, Me.ColumnHeader38})
        Me.LvDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvDetails.FullRowSelect = True
        Me.LvDetails.GridLines = True
        Me.LvDetails.Location = New System.Drawing.Point(12, 263)
        Me.LvDetails.Name = "LvDetails"
        Me.LvDetails.Size = New System.Drawing.Size(887, 164)
        Me.LvDetails.TabIndex = 54
        Me.LvDetails.UseCompatibleStateImageBehavior = False
        Me.LvDetails.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "No Faktur"
        Me.ColumnHeader27.Width = 100
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Tanggal"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 70
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Kode Supp"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader29.Width = 70
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Kode SO"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 70
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Jenis"
        Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader31.Width = 80
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Merk"
        Me.ColumnHeader32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader32.Width = 100
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Kategori"
        Me.ColumnHeader33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader33.Width = 75
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Kode Modal"
        Me.ColumnHeader34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader34.Width = 75
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Kode Barang"
        Me.ColumnHeader35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader35.Width = 140
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "H.Beli"
        Me.ColumnHeader36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader36.Width = 75
        '
        'ColumnHeader37
        '
        Me.ColumnHeader37.Text = "H.Jual"
        Me.ColumnHeader37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader37.Width = 75
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Urut"
        Me.ColumnHeader38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader38.Width = 50
        '
        'ChkUbah
        '
        Me.ChkUbah.AutoSize = True
        Me.ChkUbah.Location = New System.Drawing.Point(615, 453)
        Me.ChkUbah.Name = "ChkUbah"
        Me.ChkUbah.Size = New System.Drawing.Size(181, 20)
        Me.ChkUbah.TabIndex = 55
        Me.ChkUbah.Text = "Ubah H.Jual Master Barang"
        Me.ChkUbah.UseVisualStyleBackColor = True
        '
        'Master_Barang_Ubah_HJual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 508)
        Me.Controls.Add(Me.ChkUbah)
        Me.Controls.Add(Me.LvBarang)
        Me.Controls.Add(Me.LvDetails)
        Me.Controls.Add(Me.BtnCetak)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Tgl2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Tgl1)
        Me.Controls.Add(Me.ChkAll)
        Me.Controls.Add(Me.BtnUpdate)
        Me.Controls.Add(Me.TxtHJual)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LvBarang1)
        Me.Controls.Add(Me.TxtKdBrg)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Master_Barang_Ubah_HJual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Ubah Harga Jual Barang **"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtKdBrg As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LvBarang As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvBarang1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtHJual As System.Windows.Forms.TextBox
    Friend WithEvents BtnUpdate As System.Windows.Forms.Button
    Friend WithEvents ChkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents LvDetails As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChkUbah As System.Windows.Forms.CheckBox
End Class
