' Declares the Penjualan window as a designer-style partial Form class. It holds the form's
' control fields: four list views with their column headers, text boxes, combo boxes, two check
' boxes, a date picker, a picture box and six buttons. It also holds a set of private working
' fields, the constructor and the Dispose override. The constructor calls InitializeComponent
' first. Dispose releases the components container and then always passes on to the base Form
' disposal.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Management
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the
        ' base form's resources are still released.
        Try
            ' Managed components are touched only when disposing is True, meaning an explicit
            ' Dispose call; on the finalizer path (False) they may already be finalized. The
            ' Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same disposing flag on lets the base Form choose its own
            ' explicit-or-finalizer cleanup.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Control fields are Friend, so other code in the same assembly can reach them. They are
    ''' WithEvents, so any Handles-clause handler is rewired whenever a new control instance is
    ''' assigned to the field; until that assignment each field is Nothing.
    ''' </summary>
    Friend WithEvents LJual As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtHDiskon As System.Windows.Forms.TextBox
    Friend WithEvents TxtPDiskon As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents LCustomer As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbJCust As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CmbCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtCBJlh As System.Windows.Forms.TextBox
    Friend WithEvents LCB As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtAcc As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtNominal As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbSales As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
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
    Friend WithEvents LvPotong As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PQRCode As System.Windows.Forms.PictureBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtBayar As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtKembali As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtDiscN As System.Windows.Forms.TextBox
    Friend WithEvents ChkDisc As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CmbJPenj As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSubJumlah As System.Windows.Forms.TextBox
    Friend WithEvents CmbTeknisi As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader53 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TxtNoFakBat As System.Windows.Forms.TextBox
    Friend WithEvents BtnCek As System.Windows.Forms.Button
    Friend WithEvents ChkValid As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Dim at class level makes these fields Private to the form instance, and each keeps its value
    ''' across event handlers for the form's lifetime. Fields without an initializer start at their
    ''' type default: False, Nothing or 0.
    ''' </summary>
    Dim Kecuali As Boolean
    Dim Lv As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Both names on this line are String because the As clause applies to every name in the list,
    ''' and each starts as Nothing.
    ''' </summary>
    Dim FlagPPN, FlagLunas As String
    Dim GetNoVal As String = ""
    ''' <summary>
    ''' Both names are Double and start at 0.
    ''' </summary>
    Dim HBeli, HJual As Double
    ''' <summary>
    ''' Both names are Integer, starting at 0. Going past 2,147,483,647 raises OverflowException
    ''' under Visual Basic's default checked integer arithmetic.
    ''' </summary>
    Dim Hal, Counter As Integer
    Dim KodeVoucher As String
    Dim TotalBayar As Double = 0
    ''' <summary>
    ''' Point is a structure, so x holds (0, 0) from the start rather than Nothing.
    ''' </summary>
    Dim x As Point
    ''' <summary>
    ''' This is a single Byte, not an array, so it holds only 0 to 255. For example, assigning 256
    ''' or -1 raises OverflowException.
    ''' </summary>
    Dim imageBytes As Byte = 0
    ''' <summary>
    ''' UInt32 covers 0 to 4,294,967,295. Assigning a negative value such as -1 raises
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Dim FileSize As UInt32
    ''' <summary>
    ''' The array reference is Nothing until it is allocated or assigned, so reading Length or an
    ''' element before then throws NullReferenceException.
    ''' </summary>
    Dim rawData() As Byte
    ''' <summary>
    ''' The stream field is Nothing until a FileStream is opened and assigned to it.
    ''' </summary>
    Dim FS As FileStream

    ''' <summary>
    ''' The parameterless constructor calls InitializeComponent before returning, so that setup runs
    ''' before any other code can use the new form instance.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
End Class
