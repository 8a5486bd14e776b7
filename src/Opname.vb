' A Windows Forms partial class that declares a form's controls and a few form-level fields. The
' controls are date pickers, text boxes, combo boxes, radio buttons, check boxes, buttons, two
' list views with column headers, a tab control, progress bars and a context menu. The constructor
' builds the controls through InitializeComponent, and Dispose releases the component container
' before handing off to the base form. The fields in the Deklarasi region hold state that persists
' between the form's event handlers.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Opname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because each WithEvents
    ''' field stays Nothing until it is assigned there.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form still releases its window handle and child
        ' controls even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so managed objects are
            ' left alone. The container can also be Nothing if no non-visual components were ever
            ' registered in it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a control to one attaches any
    ''' Handles-clause handlers, and reassigning it moves those handlers to the new instance. Friend
    ''' access lets other code in the same assembly reach the controls.
    ''' </summary>
    Friend WithEvents TglOpname As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtKdOp As System.Windows.Forms.TextBox
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtScan As System.Windows.Forms.TextBox
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCRekap As System.Windows.Forms.Button
    Friend WithEvents TxtBerapa As System.Windows.Forms.TextBox
    Friend WithEvents RBHalf As System.Windows.Forms.RadioButton
    Friend WithEvents RBAll As System.Windows.Forms.RadioButton
    Friend WithEvents CmbUrut As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtJlh As System.Windows.Forms.TextBox
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents BtnCDetail As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChkCari As System.Windows.Forms.CheckBox
    Friend WithEvents TxtKdBrg As System.Windows.Forms.TextBox
    Friend WithEvents BtnCBanding As System.Windows.Forms.Button
    Friend WithEvents MyTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LvMerk As System.Windows.Forms.ListView
    Friend WithEvents CmbJenis As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CmbSO As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ChkAll As System.Windows.Forms.CheckBox
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnCBandingS As System.Windows.Forms.Button
    Friend WithEvents LblPBar As System.Windows.Forms.Label
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar

#Region "Deklarasi"
    ''' <summary>
    ''' These fields live as long as the form and keep their values across event handlers. Until
    ''' code assigns them, Lv is Nothing, Skip is False, Jumlah is 0 and Total is 0.0.
    ''' </summary>
    Dim Lv As ListViewItem
    Dim Skip As Boolean
    ''' <summary>
    ''' Jumlah is an Integer, so with Visual Basic's default overflow checking, adding past
    ''' 2,147,483,647 throws an OverflowException instead of wrapping.
    ''' </summary>
    Dim Jumlah As Integer
    Dim Total As Double
#End Region
End Class
