<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setting_Jual_Non_Value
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
        Me.Lv1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.TxtSO = New System.Windows.Forms.TextBox
        Me.TxtJenis = New System.Windows.Forms.TextBox
        Me.TxtMerk = New System.Windows.Forms.TextBox
        Me.TxtKategori = New System.Windows.Forms.TextBox
        Me.TxtKdBarang = New System.Windows.Forms.TextBox
        Me.TxtModal = New System.Windows.Forms.TextBox
        Me.TxtKdSupp = New System.Windows.Forms.TextBox
        Me.TxtJlh = New System.Windows.Forms.TextBox
        Me.Lv2 = New System.Windows.Forms.ListView
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'Lv1
        '
        Me.Lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.Lv1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lv1.FullRowSelect = True
        Me.Lv1.GridLines = True
        Me.Lv1.Location = New System.Drawing.Point(12, 12)
        Me.Lv1.Name = "Lv1"
        Me.Lv1.Size = New System.Drawing.Size(721, 197)
        Me.Lv1.TabIndex = 0
        Me.Lv1.UseCompatibleStateImageBehavior = False
        Me.Lv1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode SO"
        Me.ColumnHeader1.Width = 69
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Jenis"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Merk"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 143
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Kategori"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 77
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Kode Barang"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 153
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Kode Modal"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 85
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Kode Supplier"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 90
        '
        'TxtSO
        '
        Me.TxtSO.Location = New System.Drawing.Point(12, 210)
        Me.TxtSO.Name = "TxtSO"
        Me.TxtSO.ReadOnly = True
        Me.TxtSO.Size = New System.Drawing.Size(71, 23)
        Me.TxtSO.TabIndex = 1
        Me.TxtSO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtJenis
        '
        Me.TxtJenis.Location = New System.Drawing.Point(84, 210)
        Me.TxtJenis.Name = "TxtJenis"
        Me.TxtJenis.ReadOnly = True
        Me.TxtJenis.Size = New System.Drawing.Size(79, 23)
        Me.TxtJenis.TabIndex = 2
        Me.TxtJenis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtMerk
        '
        Me.TxtMerk.Location = New System.Drawing.Point(164, 210)
        Me.TxtMerk.Name = "TxtMerk"
        Me.TxtMerk.ReadOnly = True
        Me.TxtMerk.Size = New System.Drawing.Size(142, 23)
        Me.TxtMerk.TabIndex = 3
        Me.TxtMerk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtKategori
        '
        Me.TxtKategori.Location = New System.Drawing.Point(307, 210)
        Me.TxtKategori.Name = "TxtKategori"
        Me.TxtKategori.ReadOnly = True
        Me.TxtKategori.Size = New System.Drawing.Size(76, 23)
        Me.TxtKategori.TabIndex = 4
        Me.TxtKategori.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtKdBarang
        '
        Me.TxtKdBarang.Location = New System.Drawing.Point(384, 210)
        Me.TxtKdBarang.Name = "TxtKdBarang"
        Me.TxtKdBarang.ReadOnly = True
        Me.TxtKdBarang.Size = New System.Drawing.Size(153, 23)
        Me.TxtKdBarang.TabIndex = 5
        Me.TxtKdBarang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtModal
        '
        Me.TxtModal.Location = New System.Drawing.Point(538, 210)
        Me.TxtModal.Name = "TxtModal"
        Me.TxtModal.ReadOnly = True
        Me.TxtModal.Size = New System.Drawing.Size(83, 23)
        Me.TxtModal.TabIndex = 6
        Me.TxtModal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtKdSupp
        '
        Me.TxtKdSupp.Location = New System.Drawing.Point(622, 210)
        Me.TxtKdSupp.Name = "TxtKdSupp"
        Me.TxtKdSupp.ReadOnly = True
        Me.TxtKdSupp.Size = New System.Drawing.Size(90, 23)
        Me.TxtKdSupp.TabIndex = 7
        Me.TxtKdSupp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtJlh
        '
        Me.TxtJlh.Location = New System.Drawing.Point(713, 210)
        Me.TxtJlh.MaxLength = 1
        Me.TxtJlh.Name = "TxtJlh"
        Me.TxtJlh.Size = New System.Drawing.Size(37, 23)
        Me.TxtJlh.TabIndex = 8
        Me.TxtJlh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lv2
        '
        Me.Lv2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.Lv2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lv2.FullRowSelect = True
        Me.Lv2.GridLines = True
        Me.Lv2.Location = New System.Drawing.Point(12, 234)
        Me.Lv2.Name = "Lv2"
        Me.Lv2.Size = New System.Drawing.Size(761, 197)
        Me.Lv2.TabIndex = 9
        Me.Lv2.UseCompatibleStateImageBehavior = False
        Me.Lv2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Kode SO"
        Me.ColumnHeader8.Width = 69
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Jenis"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 80
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Merk"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 143
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Kategori"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 77
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Kode Barang"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 153
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Kode Modal"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader13.Width = 85
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Kode Supplier"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 90
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "JLh"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 39
        '
        'Setting_Jual_Non_Value
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 445)
        Me.Controls.Add(Me.Lv2)
        Me.Controls.Add(Me.TxtJlh)
        Me.Controls.Add(Me.TxtKdSupp)
        Me.Controls.Add(Me.TxtModal)
        Me.Controls.Add(Me.TxtKdBarang)
        Me.Controls.Add(Me.TxtKategori)
        Me.Controls.Add(Me.TxtMerk)
        Me.Controls.Add(Me.TxtJenis)
        Me.Controls.Add(Me.TxtSO)
        Me.Controls.Add(Me.Lv1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "Setting_Jual_Non_Value"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Setting Penjualan Non Value **"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lv1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtSO As System.Windows.Forms.TextBox
    Friend WithEvents TxtJenis As System.Windows.Forms.TextBox
    Friend WithEvents TxtMerk As System.Windows.Forms.TextBox
    Friend WithEvents TxtKategori As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtModal As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdSupp As System.Windows.Forms.TextBox
    Friend WithEvents TxtJlh As System.Windows.Forms.TextBox
    Friend WithEvents Lv2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
End Class
