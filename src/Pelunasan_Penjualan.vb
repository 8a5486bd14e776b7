' Declares part of a Windows Forms window: its control fields, a few working values shared by the
' form's methods, a constructor that builds the controls, and a Dispose override that releases the
' component container before the base form cleans up.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Pelunasan_Penjualan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the class attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GPiutang As System.Windows.Forms.GroupBox
    Friend WithEvents BtnTutup As System.Windows.Forms.Button
    Friend WithEvents CmbKolom As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtKeterangan As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChkPPN As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblBayar As System.Windows.Forms.Label
    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtNoFakCari As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

    Dim Lv       As ListViewItem
    Dim Tanya    As String
    Dim KodeVoucher As String
    Dim SisaNian As Double = 0

    ''' <summary>
    ''' InitializeComponent must run first, because the control fields above stay Nothing until it
    ''' creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if releasing the components throws.
        Try
            ' The container is released only on an explicit Dispose call, not from finalization,
            ' and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
