<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Jurnal_Pemindahan_Dana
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
        Me.ChkPeriode = New System.Windows.Forms.CheckBox
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbGCB = New System.Windows.Forms.ComboBox
        Me.CmbSO = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnCari = New System.Windows.Forms.Button
        Me.Lv1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditPersenChargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtGT = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtKdPindah = New System.Windows.Forms.TextBox
        Me.CmbAcc = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TglPindah = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.BtnSimpan = New System.Windows.Forms.Button
        Me.BtnCariKP = New System.Windows.Forms.Button
        Me.ChkAll = New System.Windows.Forms.CheckBox
        Me.BtnBatal = New System.Windows.Forms.Button
        Me.BtnRefresh = New System.Windows.Forms.Button
        Me.BtnCetak = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TglStatus = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.BtnCetak1 = New System.Windows.Forms.Button
        Me.TxtGC = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtST = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.BtnUpdate = New System.Windows.Forms.Button
        Me.UpdateKeluarDariPindahDanaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChkPeriode
        '
        Me.ChkPeriode.AutoSize = True
        Me.ChkPeriode.Location = New System.Drawing.Point(12, 12)
        Me.ChkPeriode.Name = "ChkPeriode"
        Me.ChkPeriode.Size = New System.Drawing.Size(132, 20)
        Me.ChkPeriode.TabIndex = 1
        Me.ChkPeriode.Text = "Periode Pelunasan"
        Me.ChkPeriode.UseVisualStyleBackColor = True
        '
        'Tgl1
        '
        Me.Tgl1.Location = New System.Drawing.Point(146, 10)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(200, 23)
        Me.Tgl1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(352, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "s/d"
        '
        'Tgl2
        '
        Me.Tgl2.Location = New System.Drawing.Point(381, 10)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(200, 23)
        Me.Tgl2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(267, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Group Cara Bayar"
        '
        'CmbGCB
        '
        Me.CmbGCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGCB.FormattingEnabled = True
        Me.CmbGCB.Location = New System.Drawing.Point(381, 36)
        Me.CmbGCB.Name = "CmbGCB"
        Me.CmbGCB.Size = New System.Drawing.Size(200, 24)
        Me.CmbGCB.TabIndex = 5
        '
        'CmbSO
        '
        Me.CmbSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSO.FormattingEnabled = True
        Me.CmbSO.Location = New System.Drawing.Point(146, 36)
        Me.CmbSO.Name = "CmbSO"
        Me.CmbSO.Size = New System.Drawing.Size(116, 24)
        Me.CmbSO.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Cabang"
        '
        'BtnCari
        '
        Me.BtnCari.Location = New System.Drawing.Point(583, 35)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(77, 26)
        Me.BtnCari.TabIndex = 6
        Me.BtnCari.Text = "&Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        '
        'Lv1
        '
        Me.Lv1.CheckBoxes = True
        Me.Lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.Lv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Lv1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lv1.FullRowSelect = True
        Me.Lv1.GridLines = True
        Me.Lv1.Location = New System.Drawing.Point(12, 64)
        Me.Lv1.Name = "Lv1"
        Me.Lv1.Size = New System.Drawing.Size(946, 266)
        Me.Lv1.TabIndex = 7
        Me.Lv1.UseCompatibleStateImageBehavior = False
        Me.Lv1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No Faktur"
        Me.ColumnHeader1.Width = 105
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "No Pelunasan"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 95
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Tgl Bayar"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Account"
        Me.ColumnHeader4.Width = 210
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Cara Bayar"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Total"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 85
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "% Charge"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 65
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Jlh Charge"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 75
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Total Pindah"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 85
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Kode Voucher"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 120
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Urut"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditPersenChargeToolStripMenuItem, Me.UpdateKeluarDariPindahDanaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(240, 70)
        '
        'EditPersenChargeToolStripMenuItem
        '
        Me.EditPersenChargeToolStripMenuItem.Name = "EditPersenChargeToolStripMenuItem"
        Me.EditPersenChargeToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.EditPersenChargeToolStripMenuItem.Text = "&Edit Persen Charge"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(740, 334)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Grand Total"
        '
        'TxtGT
        '
        Me.TxtGT.Location = New System.Drawing.Point(820, 331)
        Me.TxtGT.Name = "TxtGT"
        Me.TxtGT.ReadOnly = True
        Me.TxtGT.Size = New System.Drawing.Size(138, 23)
        Me.TxtGT.TabIndex = 11
        Me.TxtGT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 383)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Kode Pindah"
        '
        'TxtKdPindah
        '
        Me.TxtKdPindah.Location = New System.Drawing.Point(117, 380)
        Me.TxtKdPindah.MaxLength = 12
        Me.TxtKdPindah.Name = "TxtKdPindah"
        Me.TxtKdPindah.Size = New System.Drawing.Size(127, 23)
        Me.TxtKdPindah.TabIndex = 10
        '
        'CmbAcc
        '
        Me.CmbAcc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAcc.FormattingEnabled = True
        Me.CmbAcc.Location = New System.Drawing.Point(117, 405)
        Me.CmbAcc.Name = "CmbAcc"
        Me.CmbAcc.Size = New System.Drawing.Size(273, 24)
        Me.CmbAcc.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 408)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Account Tujuan"
        '
        'TglPindah
        '
        Me.TglPindah.Location = New System.Drawing.Point(117, 355)
        Me.TglPindah.Name = "TglPindah"
        Me.TglPindah.Size = New System.Drawing.Size(200, 23)
        Me.TglPindah.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 358)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Tanggal Pindah"
        '
        'BtnSimpan
        '
        Me.BtnSimpan.Location = New System.Drawing.Point(116, 430)
        Me.BtnSimpan.Name = "BtnSimpan"
        Me.BtnSimpan.Size = New System.Drawing.Size(75, 26)
        Me.BtnSimpan.TabIndex = 13
        Me.BtnSimpan.Text = "&Simpan"
        Me.BtnSimpan.UseVisualStyleBackColor = True
        '
        'BtnCariKP
        '
        Me.BtnCariKP.Location = New System.Drawing.Point(245, 379)
        Me.BtnCariKP.Name = "BtnCariKP"
        Me.BtnCariKP.Size = New System.Drawing.Size(73, 25)
        Me.BtnCariKP.TabIndex = 11
        Me.BtnCariKP.Text = "C&ari"
        Me.BtnCariKP.UseVisualStyleBackColor = True
        '
        'ChkAll
        '
        Me.ChkAll.AutoSize = True
        Me.ChkAll.Location = New System.Drawing.Point(12, 332)
        Me.ChkAll.Name = "ChkAll"
        Me.ChkAll.Size = New System.Drawing.Size(79, 20)
        Me.ChkAll.TabIndex = 8
        Me.ChkAll.Text = "Check All"
        Me.ChkAll.UseVisualStyleBackColor = True
        '
        'BtnBatal
        '
        Me.BtnBatal.Location = New System.Drawing.Point(318, 379)
        Me.BtnBatal.Name = "BtnBatal"
        Me.BtnBatal.Size = New System.Drawing.Size(73, 25)
        Me.BtnBatal.TabIndex = 17
        Me.BtnBatal.Text = "&Batal"
        Me.BtnBatal.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(190, 430)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(75, 26)
        Me.BtnRefresh.TabIndex = 18
        Me.BtnRefresh.Text = "Re&fresh"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'BtnCetak
        '
        Me.BtnCetak.Location = New System.Drawing.Point(233, 44)
        Me.BtnCetak.Name = "BtnCetak"
        Me.BtnCetak.Size = New System.Drawing.Size(158, 26)
        Me.BtnCetak.TabIndex = 19
        Me.BtnCetak.Text = "Laporan Piutang EDC"
        Me.BtnCetak.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TglStatus)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.BtnCetak1)
        Me.GroupBox1.Controls.Add(Me.BtnCetak)
        Me.GroupBox1.Location = New System.Drawing.Point(560, 378)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 78)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pencetakan"
        '
        'TglStatus
        '
        Me.TglStatus.Location = New System.Drawing.Point(103, 19)
        Me.TglStatus.Name = "TglStatus"
        Me.TglStatus.Size = New System.Drawing.Size(218, 23)
        Me.TglStatus.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Status Tanggal"
        '
        'BtnCetak1
        '
        Me.BtnCetak1.Location = New System.Drawing.Point(5, 44)
        Me.BtnCetak1.Name = "BtnCetak1"
        Me.BtnCetak1.Size = New System.Drawing.Size(229, 26)
        Me.BtnCetak1.TabIndex = 20
        Me.BtnCetak1.Text = "Laporan Piutang EDC Per Tanggal"
        Me.BtnCetak1.UseVisualStyleBackColor = True
        '
        'TxtGC
        '
        Me.TxtGC.Location = New System.Drawing.Point(627, 331)
        Me.TxtGC.Name = "TxtGC"
        Me.TxtGC.ReadOnly = True
        Me.TxtGC.Size = New System.Drawing.Size(103, 23)
        Me.TxtGC.TabIndex = 22
        Me.TxtGC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(540, 334)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Total Charge"
        '
        'TxtST
        '
        Me.TxtST.Location = New System.Drawing.Point(397, 331)
        Me.TxtST.Name = "TxtST"
        Me.TxtST.ReadOnly = True
        Me.TxtST.Size = New System.Drawing.Size(130, 23)
        Me.TxtST.TabIndex = 24
        Me.TxtST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(331, 334)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 16)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Sub Total"
        '
        'BtnUpdate
        '
        Me.BtnUpdate.Location = New System.Drawing.Point(264, 430)
        Me.BtnUpdate.Name = "BtnUpdate"
        Me.BtnUpdate.Size = New System.Drawing.Size(75, 26)
        Me.BtnUpdate.TabIndex = 26
        Me.BtnUpdate.Text = "&Update"
        Me.BtnUpdate.UseVisualStyleBackColor = True
        '
        'UpdateKeluarDariPindahDanaToolStripMenuItem
        '
        Me.UpdateKeluarDariPindahDanaToolStripMenuItem.Name = "UpdateKeluarDariPindahDanaToolStripMenuItem"
        Me.UpdateKeluarDariPindahDanaToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.UpdateKeluarDariPindahDanaToolStripMenuItem.Text = "&Update keluar dari pindah dana"
        '
        'Jurnal_Pemindahan_Dana
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 471)
        Me.Controls.Add(Me.BtnUpdate)
        Me.Controls.Add(Me.TxtST)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TxtGC)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.BtnRefresh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnBatal)
        Me.Controls.Add(Me.ChkAll)
        Me.Controls.Add(Me.BtnCariKP)
        Me.Controls.Add(Me.BtnSimpan)
        Me.Controls.Add(Me.TglPindah)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CmbAcc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtKdPindah)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtGT)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Lv1)
        Me.Controls.Add(Me.BtnCari)
        Me.Controls.Add(Me.CmbSO)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmbGCB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Tgl2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tgl1)
        Me.Controls.Add(Me.ChkPeriode)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Jurnal_Pemindahan_Dana"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Jurnal Pemindahan Dana **"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChkPeriode As System.Windows.Forms.CheckBox
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSO As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtGT As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtKdPindah As System.Windows.Forms.TextBox
    Friend WithEvents CmbAcc As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TglPindah As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents BtnCariKP As System.Windows.Forms.Button
    Friend WithEvents ChkAll As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnBatal As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditPersenChargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCetak1 As System.Windows.Forms.Button
    Friend WithEvents TglStatus As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtGC As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtST As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BtnUpdate As System.Windows.Forms.Button
    Friend WithEvents UpdateKeluarDariPindahDanaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
