' Declares the designer half of a Windows Forms window made of text boxes, list views with column
' headers, a date picker, a context menu, picture boxes and a webcam area with a device list and
' start, stop, capture and add buttons. It also keeps the state for a capture session: a native
' capture window handle, the chosen device index, and byte, stream and image holders for captured
' pictures. The imported Win32 and Video for Windows functions let the form create a capture child
' window, drive it with messages and size or destroy it.
Imports System.Data.SqlClient
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if disposing the component list throws.
        Try
            ' Components are released only on an explicit Dispose; when disposing is False the
            ' call comes from finalization and managed objects must not be touched.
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
    ''' WithEvents lets Handles clauses attach event procedures to each of these controls.
    ''' </summary>
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents TxtAcc As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents picCapture As System.Windows.Forms.PictureBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents LvFoto As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnCapture As System.Windows.Forms.Button
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtNilai As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtDP As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtSisa As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LKetBesar As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtHarga As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LvKet As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TglEstimasi As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents BtnTampil As System.Windows.Forms.Button
    Friend WithEvents LblID As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnRef As System.Windows.Forms.Button
    Friend WithEvents LvDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvHeader As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblNoFak As System.Windows.Forms.Label
    Friend WithEvents ChkPO As System.Windows.Forms.CheckBox

    'untuk camera
    Dim strImgName As String
    ''' <summary>
    ''' Starts at zero and, being a Byte, can only hold values from 0 to 255.
    ''' </summary>
    Dim imageBytes As Byte = 0
    Dim FileSize As UInt32
    Dim rawData() As Byte
    Dim fs As FileStream
    Dim bmap_oke As Image

    ''' <summary>
    ''' Every capture command goes through this call; the capture window reads the message number
    ''' and wParam, for example driver connect takes the device index as wParam.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function DestroyWindow Lib "user32" (ByVal hndw As Integer) As Boolean
    ''' <summary>
    ''' Returns the handle of the new capture window as an Integer, the form SendMessage,
    ''' SetWindowPos and DestroyWindow take.
    ''' </summary>
    Public Declare Function capCreateCaptureWindowA Lib "avicap32.dll" (ByVal lpszWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Short, ByVal hWndParent As Integer, ByVal nID As Integer) As Integer
    ''' <summary>
    ''' Fills the caller's string buffers, sized by cbName and cbVer, for driver number wDriver and
    ''' returns False when no driver exists at that index.
    ''' </summary>
    Public Declare Function capGetDriverDescriptionA Lib "avicap32.dll" (ByVal wDriver As Short, ByVal lpszName As String, ByVal cbName As Integer, ByVal lpszVer As String, ByVal cbVer As Integer) As Boolean

    ''' <summary>
    ''' Each capture message is an offset from WM_CAP: connect 1034 is 1024 plus 10, disconnect plus
    ''' 11, edit copy plus 30, preview plus 50, preview rate plus 52, scale plus 53.
    ''' </summary>
    Const WM_CAP As Short = 1024
    Const WM_CAP_DRIVER_CONNECT As Integer = 1034
    Const WM_CAP_DRIVER_DISCONNECT As Integer = 1035
    Const WM_CAP_EDIT_COPY As Integer = 1054
    Const WM_CAP_SET_PREVIEW As Integer = 1074
    Const WM_CAP_SET_PREVIEWRATE As Integer = 1076
    Const WM_CAP_SET_SCALE As Integer = 1077
    ''' <summary>
    ''' Combined with Or into dwStyle so the capture window is created visible inside its parent
    ''' control.
    ''' </summary>
    Const WS_CHILD As Integer = 1073741824
    Const WS_VISIBLE As Integer = 268435456
    ''' <summary>
    ''' These flags combine with Or; SWP_NOMOVE Or SWP_NOSIZE gives 3, keeping position and size so
    ''' that only the z-order changes.
    ''' </summary>
    Const SWP_NOMOVE As Short = 2
    Const SWP_NOSIZE As Short = 1
    Const SWP_NOZORDER As Short = 4
    Const HWND_BOTTOM As Short = 1
    ''' <summary>
    ''' Zero selects the first capture driver until another index is set.
    ''' </summary>
    Dim iDevice As Integer = 0
    ''' <summary>
    ''' Holds the capture window handle; it stays zero until a window is created.
    ''' </summary>
    Dim hHwnd As Integer
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Building the controls first means every WithEvents field is set before any handler can run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
