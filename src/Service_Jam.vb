' Declares a Windows Forms screen's controls and the Win32 interop it needs to drive a
' video-capture window through avicap32 and user32. The capture constants are message codes sent
' with SendMessage to the window handle that capCreateCaptureWindowA returns. Window styles and
' positioning flags are bit values meant to be combined with Or. Class-level fields hold image,
' file and list-item state, so values persist across the form's event handlers until they are
' overwritten.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Imaging
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any method with a Handles clause naming it is bound
    ''' to its events automatically.
    ''' </summary>
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChkTgl As System.Windows.Forms.CheckBox
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbParam As System.Windows.Forms.ComboBox
    Friend WithEvents ChkParam As System.Windows.Forms.CheckBox
    Friend WithEvents BtnCari As System.Windows.Forms.Button
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LCustomer As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtUrut As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtDiskonJasa As System.Windows.Forms.TextBox
    Friend WithEvents LJasaCari As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtTBJ As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TxtTDP As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TxtTSisa As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
    Friend WithEvents LCB As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents CmbCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TxtCBJlh As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TxtGTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TxtDiskonBarang As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CetakSPKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtONJasa As System.Windows.Forms.TextBox
    Friend WithEvents TxtONBarang As System.Windows.Forms.TextBox
    Friend WithEvents ChkKirim As System.Windows.Forms.CheckBox
    Friend WithEvents CmbLamaGaransi As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents BatalSPKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChkInput As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCustBaru As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTglLahir As System.Windows.Forms.CheckBox
    Friend WithEvents TxtMerkLain As System.Windows.Forms.TextBox
    Friend WithEvents CmbJenisTali As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' lParam is typed As Object, so the Declare marshaller decides how each argument is passed;
    ''' the ANSI alias is used, matching the other A-suffixed capture functions below.
    ''' </summary>
    Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, _
    ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer
    ''' <summary>
    ''' wFlags takes the SWP_ bits defined below combined with Or; for example SWP_NOSIZE Or
    ''' SWP_NOMOVE = 3 keeps the window's size and position and changes only its z-order.
    ''' </summary>
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Declare Function DestroyWindow Lib "user32" (ByVal hndw As Integer) As Boolean
    ''' <summary>
    ''' Returns the new capture window's handle, or 0 if creation fails; dwStyle normally takes
    ''' WS_CHILD Or WS_VISIBLE (&amp;H50000000) so the window appears inside hWndParent.
    ''' </summary>
    Declare Function capCreateCaptureWindowA Lib "avicap32.dll" (ByVal lpszWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Short, ByVal hWndParent As Integer, ByVal nID As Integer) As Integer
    ''' <summary>
    ''' Fills caller-allocated string buffers of cbName and cbVer characters for driver index
    ''' wDriver, and returns False when no driver exists at that index, so callers can probe indexes
    ''' in sequence.
    ''' </summary>
    Declare Function capGetDriverDescriptionA Lib "avicap32.dll" (ByVal wDriver As Short, ByVal lpszName As String, ByVal cbName As Integer, ByVal lpszVer As String, ByVal cbVer As Integer) As Boolean

    ''' <summary>
    ''' These fields live for as long as the form, so anything stored in them survives between
    ''' handlers.
    ''' </summary>
    Dim strImgName As String
    Dim imageBytes As Byte
    Dim FileSize As UInt32
    Dim rawData() As Byte
    Dim fs As FileStream
    Dim bmap_oke As Image

    ''' <summary>
    ''' The S suffix makes &amp;H400 (1024) a Short; adding an Integer offset widens each derived
    ''' constant, giving, for example, WM_CAP_DRIVER_CONNECT = 1034 and WM_CAP_SET_SCALE = 1077.
    ''' </summary>
    Const WM_CAP = &H400S
    Const WM_CAP_DRIVER_CONNECT = WM_CAP + 10
    Const WM_CAP_DRIVER_DISCONNECT = WM_CAP + 11
    ''' <summary>
    ''' Copies the current frame to the clipboard, so the image is read from the clipboard rather
    ''' than returned by SendMessage.
    ''' </summary>
    Const WM_CAP_EDIT_COPY = WM_CAP + 30
    Const WM_CAP_SET_PREVIEW = WM_CAP + 50
    ''' <summary>
    ''' Its wParam is the preview frame interval in milliseconds; for example, 66 gives roughly 15
    ''' frames per second.
    ''' </summary>
    Const WM_CAP_SET_PREVIEWRATE = WM_CAP + 52
    Const WM_CAP_SET_SCALE = WM_CAP + 53
    ''' <summary>
    ''' WS_CHILD and WS_VISIBLE occupy different bits, so Or-ing them gives &amp;H50000000 with both
    ''' styles set.
    ''' </summary>
    Const WS_CHILD = &H40000000
    Const WS_VISIBLE = &H10000000
    ''' <summary>
    ''' SWP_NOSIZE (1), SWP_NOMOVE (2) and SWP_NOZORDER (4) are single bits, so any subset can be
    ''' combined without overlap.
    ''' </summary>
    Const SWP_NOMOVE = &H2S
    Const SWP_NOSIZE = 1S
    Const SWP_NOZORDER = &H4S
    ''' <summary>
    ''' As hWndInsertAfter, a value of 1 places the window at the bottom of the z-order.
    ''' </summary>
    Const HWND_BOTTOM = 1S
    Dim iDevice As Integer
    ''' <summary>
    ''' Typed Integer so the handle can be passed straight to the hwnd parameters of SendMessage,
    ''' SetWindowPos and DestroyWindow declared above.
    ''' </summary>
    Dim hHwnd As Integer

    Dim Lv As ListViewItem
    ''' <summary>
    ''' One As clause covering several names gives each of them that type, so HBeli and HJual are
    ''' both Double and both start at 0.
    ''' </summary>
    Dim HBeli, HJual As Double

End Class
