<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Info_Stock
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
        Me.CmbParam = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.BtnSubmit = New System.Windows.Forms.Button
        Me.LvCari = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnCari = New System.Windows.Forms.Button
        Me.LvTampil = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.TxtGJlh = New System.Windows.Forms.TextBox
        Me.CmbStock = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Parameter"
        '
        'CmbParam
        '
        Me.CmbParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParam.FormattingEnabled = True
        Me.CmbParam.Location = New System.Drawing.Point(87, 9)
        Me.CmbParam.Name = "CmbParam"
        Me.CmbParam.Size = New System.Drawing.Size(170, 24)
        Me.CmbParam.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Value"
        '
        'TxtValue
        '
        Me.TxtValue.Location = New System.Drawing.Point(87, 35)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(170, 23)
        Me.TxtValue.TabIndex = 2
        '
        'BtnSubmit
        '
        Me.BtnSubmit.Location = New System.Drawing.Point(86, 59)
        Me.BtnSubmit.Name = "BtnSubmit"
        Me.BtnSubmit.Size = New System.Drawing.Size(172, 24)
        Me.BtnSubmit.TabIndex = 3
        Me.BtnSubmit.Text = "&Submit"
        Me.BtnSubmit.UseVisualStyleBackColor = True
        '
        'LvCari
        '
        Me.LvCari.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvCari.FullRowSelect = True
        Me.LvCari.GridLines = True
        Me.LvCari.Location = New System.Drawing.Point(259, 9)
        Me.LvCari.Name = "LvCari"
        Me.LvCari.Size = New System.Drawing.Size(441, 73)
        Me.LvCari.TabIndex = 4
        Me.LvCari.UseCompatibleStateImageBehavior = False
        Me.LvCari.View = System.Windows.Forms.View.List
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HapusToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(109, 26)
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.HapusToolStripMenuItem.Text = "&Hapus"
        '
        'BtnCari
        '
        Me.BtnCari.Location = New System.Drawing.Point(701, 59)
        Me.BtnCari.Name = "BtnCari"
        Me.BtnCari.Size = New System.Drawing.Size(82, 24)
        Me.BtnCari.TabIndex = 5
        Me.BtnCari.Text = "&Cari"
        Me.BtnCari.UseVisualStyleBackColor = True
        '
        'LvTampil
        '
        Me.LvTampil.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.LvTampil.FullRowSelect = True
        Me.LvTampil.GridLines = True
        Me.LvTampil.Location = New System.Drawing.Point(16, 85)
        Me.LvTampil.Name = "LvTampil"
        Me.LvTampil.Size = New System.Drawing.Size(1017, 468)
        Me.LvTampil.TabIndex = 7
        Me.LvTampil.UseCompatibleStateImageBehavior = False
        Me.LvTampil.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode SO"
        Me.ColumnHeader1.Width = 73
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Jenis"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 88
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Merk"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 167
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kategori"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Kode Barang"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 196
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Kode Supplier"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 109
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Stock"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Harga Jual"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 114
        '
        'TxtGJlh
        '
        Me.TxtGJlh.Location = New System.Drawing.Point(831, 554)
        Me.TxtGJlh.Name = "TxtGJlh"
        Me.TxtGJlh.Size = New System.Drawing.Size(60, 23)
        Me.TxtGJlh.TabIndex = 8
        Me.TxtGJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbStock
        '
        Me.CmbStock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStock.FormattingEnabled = True
        Me.CmbStock.Location = New System.Drawing.Point(910, 58)
        Me.CmbStock.Name = "CmbStock"
        Me.CmbStock.Size = New System.Drawing.Size(123, 24)
        Me.CmbStock.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(866, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Stock"
        '
        'Info_Stock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 589)
        Me.Controls.Add(Me.CmbStock)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtGJlh)
        Me.Controls.Add(Me.LvTampil)
        Me.Controls.Add(Me.BtnCari)
        Me.Controls.Add(Me.LvCari)
        Me.Controls.Add(Me.BtnSubmit)
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmbParam)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "Info_Stock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Informasi Stock **"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbParam As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents BtnSubmit As System.Windows.Forms.Button
    Friend WithEvents LvCari As System.Windows.Forms.ListView
    Friend WithEvents BtnCari As System.Windows.Forms.Button
    Friend WithEvents LvTampil As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtGJlh As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmbStock As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
