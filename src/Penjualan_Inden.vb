' Declares a Windows Forms form: the controls it holds (text boxes, labels, a date picker, a combo
' box, a check box, a picture box and list view column headers), private fields that keep state
' between its methods, a constructor and disposal. The constructor runs InitializeComponent first.
' Dispose releases the component container and then the base form. The imports bring ZXing,
' printing, Crystal Reports and file stream types into scope.
Imports zxing
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets methods attach to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtNFBeli As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtScan As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtUrut As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtHP As System.Windows.Forms.TextBox
    Friend WithEvents TglLahir As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtKota As System.Windows.Forms.TextBox
    Friend WithEvents TxtAlamat As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PQRCode As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtDiscN As System.Windows.Forms.TextBox
    Friend WithEvents ChkDisc As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtSubJumlah As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Fields without initializers start at their type defaults (False, 0 or Nothing), so code
    ''' reading them must not assume they were set.
    ''' </summary>
    Private Kecuali As Boolean
    Private Lv As ListViewItem
    Private FlagPPN As String
    Private FlagLunas As String
    Private GetNoVal As String = ""
    Private HBeli As Double
    Private HJual As Double
    Private Hal As Integer
    Private Counter As Integer
    Private KodeVoucher As String
    Private TotalBayar As Double = 0

    Private x As Point
    Private imageBytes As Byte = 0
    Private FileSize As UInt32
    Private rawData() As Byte
    Private FS As FileStream

    ''' <summary>
    ''' Calling InitializeComponent here is required before the control fields are used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True) and only
            ' when the container exists, which avoids a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
