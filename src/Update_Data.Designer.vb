<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Update_Data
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
        Me.BtnJual = New System.Windows.Forms.Button()
        Me.Bar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'BtnJual
        '
        Me.BtnJual.Location = New System.Drawing.Point(12, 13)
        Me.BtnJual.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnJual.Name = "BtnJual"
        Me.BtnJual.Size = New System.Drawing.Size(126, 28)
        Me.BtnJual.TabIndex = 0
        Me.BtnJual.Text = "&Proses Penjualan"
        Me.BtnJual.UseVisualStyleBackColor = True
        '
        'Bar1
        '
        Me.Bar1.Location = New System.Drawing.Point(12, 48)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(441, 23)
        Me.Bar1.TabIndex = 1
        '
        'Update_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 88)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.BtnJual)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Update_Data"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update Data"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BtnJual As System.Windows.Forms.Button
    Friend WithEvents Bar1 As System.Windows.Forms.ProgressBar
End Class
