<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class L_Stock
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbJLaporan = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmbSO = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CmbJBarang = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbMerk = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmbKatBrg = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbValue = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.TxtKS = New System.Windows.Forms.TextBox
        Me.TxtKM = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.LBarang = New System.Windows.Forms.ListView
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LblStatus = New System.Windows.Forms.Label
        Me.PBar = New System.Windows.Forms.ProgressBar
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(611, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Laporan Stock"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Tgl2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TxtKM)
        Me.GroupBox1.Controls.Add(Me.TxtKS)
        Me.GroupBox1.Controls.Add(Me.Tgl1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CmbValue)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtKdBarang)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.CmbKatBrg)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.CmbMerk)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.CmbJBarang)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.CmbSO)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CmbJLaporan)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 252)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Jenis Laporan"
        '
        'CmbJLaporan
        '
        Me.CmbJLaporan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbJLaporan.FormattingEnabled = True
        Me.CmbJLaporan.Location = New System.Drawing.Point(130, 24)
        Me.CmbJLaporan.Name = "CmbJLaporan"
        Me.CmbJLaporan.Size = New System.Drawing.Size(360, 24)
        Me.CmbJLaporan.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 16)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Stock Owner"
        '
        'CmbSO
        '
        Me.CmbSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSO.FormattingEnabled = True
        Me.CmbSO.Location = New System.Drawing.Point(130, 51)
        Me.CmbSO.Name = "CmbSO"
        Me.CmbSO.Size = New System.Drawing.Size(200, 24)
        Me.CmbSO.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Jenis Barang"
        '
        'CmbJBarang
        '
        Me.CmbJBarang.FormattingEnabled = True
        Me.CmbJBarang.Location = New System.Drawing.Point(130, 78)
        Me.CmbJBarang.Name = "CmbJBarang"
        Me.CmbJBarang.Size = New System.Drawing.Size(360, 24)
        Me.CmbJBarang.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Merk Barang"
        '
        'CmbMerk
        '
        Me.CmbMerk.FormattingEnabled = True
        Me.CmbMerk.Location = New System.Drawing.Point(130, 105)
        Me.CmbMerk.Name = "CmbMerk"
        Me.CmbMerk.Size = New System.Drawing.Size(200, 24)
        Me.CmbMerk.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 16)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Kategori Barang"
        '
        'CmbKatBrg
        '
        Me.CmbKatBrg.FormattingEnabled = True
        Me.CmbKatBrg.Location = New System.Drawing.Point(130, 132)
        Me.CmbKatBrg.Name = "CmbKatBrg"
        Me.CmbKatBrg.Size = New System.Drawing.Size(200, 24)
        Me.CmbKatBrg.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Kode Barang"
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtKdBarang.Location = New System.Drawing.Point(130, 159)
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.Size = New System.Drawing.Size(256, 23)
        Me.TxtKdBarang.TabIndex = 6
        '
        'TxtKS
        '
        Me.TxtKS.Location = New System.Drawing.Point(388, 159)
        Me.TxtKS.Name = "TxtKS"
        Me.TxtKS.ReadOnly = True
        Me.TxtKS.Size = New System.Drawing.Size(88, 23)
        Me.TxtKS.TabStop = False
        '
        'TxtKM
        '
        Me.TxtKM.Location = New System.Drawing.Point(478, 159)
        Me.TxtKM.Name = "TxtKM"
        Me.TxtKM.ReadOnly = True
        Me.TxtKM.Size = New System.Drawing.Size(92, 23)
        Me.TxtKM.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 190)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 16)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Value/Non Value"
        '
        'CmbValue
        '
        Me.CmbValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbValue.FormattingEnabled = True
        Me.CmbValue.Location = New System.Drawing.Point(130, 186)
        Me.CmbValue.Name = "CmbValue"
        Me.CmbValue.Size = New System.Drawing.Size(200, 24)
        Me.CmbValue.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 16)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Periode"
        '
        'Tgl1
        '
        Me.Tgl1.CustomFormat = "dd MMMM yyyy"
        Me.Tgl1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl1.Location = New System.Drawing.Point(130, 213)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(180, 23)
        Me.Tgl1.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(318, 217)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 16)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "s/d"
        '
        'Tgl2
        '
        Me.Tgl2.CustomFormat = "dd MMMM yyyy"
        Me.Tgl2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tgl2.Location = New System.Drawing.Point(350, 213)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(180, 23)
        Me.Tgl2.TabIndex = 9
        '
        'LBarang
        '
        Me.LBarang.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader1})
        Me.LBarang.FullRowSelect = True
        Me.LBarang.GridLines = True
        Me.LBarang.HideSelection = False
        Me.LBarang.Location = New System.Drawing.Point(142, 232)
        Me.LBarang.MultiSelect = False
        Me.LBarang.Name = "LBarang"
        Me.LBarang.Size = New System.Drawing.Size(440, 150)
        Me.LBarang.TabIndex = 30
        Me.LBarang.UseCompatibleStateImageBehavior = False
        Me.LBarang.View = System.Windows.Forms.View.Details
        Me.LBarang.Visible = False
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Kode Barang"
        Me.ColumnHeader18.Width = 256
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Supplier"
        Me.ColumnHeader19.Width = 88
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Modal"
        Me.ColumnHeader1.Width = 92
        '
        'LblStatus
        '
        Me.LblStatus.Location = New System.Drawing.Point(12, 304)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(611, 18)
        Me.LblStatus.TabIndex = 31
        '
        'PBar
        '
        Me.PBar.Location = New System.Drawing.Point(12, 324)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(611, 20)
        Me.PBar.TabIndex = 32
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(427, 352)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(99, 27)
        Me.BtnCetak.TabIndex = 10
        Me.BtnCetak.Text = "&Cetak"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(525, 352)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(99, 27)
        Me.BtnExit.TabIndex = 11
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'L_Stock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 390)
        Me.Controls.Add(Me.LBarang)
        Me.Controls.Add(Me.BtnCetak)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.PBar)
        Me.Controls.Add(Me.LblStatus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "L_Stock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Laporan Stock **"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
