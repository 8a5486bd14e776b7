<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tutup_Buku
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
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnProses = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PBar2 = New System.Windows.Forms.ProgressBar
        Me.PTransaksi = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.PAccount = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Tgl2 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Tgl1 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(631, 33)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Proses Tutup Buku"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(526, 109)
        Me.BtnExit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(116, 28)
        Me.BtnExit.TabIndex = 4
        Me.BtnExit.Text = "E&xit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnProses
        '
        Me.BtnProses.Location = New System.Drawing.Point(411, 109)
        Me.BtnProses.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnProses.Name = "BtnProses"
        Me.BtnProses.Size = New System.Drawing.Size(116, 28)
        Me.BtnProses.TabIndex = 3
        Me.BtnProses.Text = "&Proses"
        Me.BtnProses.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PBar2)
        Me.GroupBox2.Controls.Add(Me.PTransaksi)
        Me.GroupBox2.Controls.Add(Me.PBar1)
        Me.GroupBox2.Controls.Add(Me.PAccount)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 142)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(631, 149)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Progress Proses Tutup Buku"
        '
        'PBar2
        '
        Me.PBar2.Location = New System.Drawing.Point(6, 111)
        Me.PBar2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PBar2.Name = "PBar2"
        Me.PBar2.Size = New System.Drawing.Size(619, 27)
        Me.PBar2.TabIndex = 5
        '
        'PTransaksi
        '
        Me.PTransaksi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PTransaksi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PTransaksi.Location = New System.Drawing.Point(6, 82)
        Me.PTransaksi.Name = "PTransaksi"
        Me.PTransaksi.Size = New System.Drawing.Size(619, 25)
        Me.PTransaksi.TabIndex = 4
        Me.PTransaksi.Text = "PTransaksi"
        Me.PTransaksi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(6, 52)
        Me.PBar1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(619, 27)
        Me.PBar1.TabIndex = 3
        '
        'PAccount
        '
        Me.PAccount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PAccount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAccount.Location = New System.Drawing.Point(6, 23)
        Me.PAccount.Name = "PAccount"
        Me.PAccount.Size = New System.Drawing.Size(619, 25)
        Me.PAccount.TabIndex = 2
        Me.PAccount.Text = "PAccount"
        Me.PAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Tgl2)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Tgl1)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 47)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(631, 62)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Periode Jurnal"
        '
        'Tgl2
        '
        Me.Tgl2.Location = New System.Drawing.Point(365, 21)
        Me.Tgl2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tgl2.Name = "Tgl2"
        Me.Tgl2.Size = New System.Drawing.Size(225, 23)
        Me.Tgl2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(327, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 21)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "s/d"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(26, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 21)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Tanggal"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tgl1
        '
        Me.Tgl1.Location = New System.Drawing.Point(97, 21)
        Me.Tgl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tgl1.Name = "Tgl1"
        Me.Tgl1.Size = New System.Drawing.Size(225, 23)
        Me.Tgl1.TabIndex = 1
        '
        'Tutup_Buku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 301)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnProses)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Tutup_Buku"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "** Proses Tutup Buku **"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnProses As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents PTransaksi As System.Windows.Forms.Label
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PAccount As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
