Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Reflection
Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the database they run on, logging in as a user does, and the message
''' boxes and dialogs a screen opens while a test drives it.
''' </summary>
Friend Module TestSupport

    ''' <summary>
    ''' Points the program's connection settings at the SQL Server stand-in that ./run started for
    ''' the tests (IXSADEX_SQL holds "127.0.0.1,port").
    ''' </summary>
    Public Sub UseTestServer()
        Dim Server As String = Environment.GetEnvironmentVariable("IXSADEX_SQL")
        If Not String.IsNullOrEmpty(Server) Then CServer = Server
        If Watchdog Is Nothing Then Watchdog = New Threading.Timer(AddressOf CloseForgottenMessageBoxes, Nothing, 5000, 5000)
    End Sub

    Private Watchdog As Threading.Timer
    Private ReadOnly OpenSince As New Dictionary(Of Form, DateTime)

    ''' <summary>
    ''' A message box that a test did not expect (opened outside Dialogs) would wait for a user for
    ''' ever; after 30 seconds it is closed and its text written to the test output.
    ''' </summary>
    Private Sub CloseForgottenMessageBoxes(ByVal State As Object)
        SyncLock OpenSince
            For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If Open.GetType().Name <> "MessageBoxForm" Then Continue For
                If Not OpenSince.ContainsKey(Open) Then OpenSince(Open) = DateTime.Now
                If DateTime.Now - OpenSince(Open) < TimeSpan.FromSeconds(30) Then Continue For
                Console.Error.WriteLine("Closed a message box no test answered: " & CStr(Field(Open, "msgbox_text")))
                OpenSince.Remove(Open)
                Dim Box As Form = Open
                Box.BeginInvoke(New MethodInvoker(Sub() Box.DialogResult = DialogResult.Cancel))
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Logs in through Login_System as a user does (the first company, user ID, password, Login)
    ''' and returns the messages it showed. On success the program's globals are set and
    ''' Dynamic_Menu is open.
    ''' </summary>
    Public Function Login(Optional ByVal User As String = "admin", Optional ByVal Password As String = "admin") As List(Of String)
        UseTestServer()
        Dim Form As New Login_System
        Return Dialogs(Sub()
                           Form.Show()
                           Form.TxtUserID.Text = User
                           Form.TxtPass.Text = Password
                           Form.BtnLogin.PerformClick()
                       End Sub)
    End Function

    ''' <summary>
    ''' Logs in once per test run. The program runs on the one thread whose culture Dynamic_Menu
    ''' made Indonesian at login; a test may run on another, so it gets the same culture.
    ''' </summary>
    Private Sub LoggedIn()
        If String.IsNullOrEmpty(UserName) Then Login()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("id-ID")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("id-ID")
    End Sub

    ''' <summary>
    ''' Opens a screen as a user does after logging in: the top menu, then its entry.
    ''' </summary>
    Public Function FromMenu(Of T As Form)(ByVal Menu As String, ByVal Entry As String) As T
        LoggedIn()
        Dim Main As Form = IxsaDex.My.MyProject.Forms.Dynamic_Menu
        Dim Strip As MenuStrip = Main.Controls.OfType(Of MenuStrip)().First()
        Dim Top As ToolStripMenuItem = Strip.Items.OfType(Of ToolStripMenuItem)().First(Function(I) I.Text = Menu)
        Top.PerformClick()
        Dim Item As ToolStripItem = Top.DropDownItems.Cast(Of ToolStripItem)().First(Function(I) I.Text = Entry)
        Assert.Empty(Dialogs(Sub() Item.PerformClick()))
        Top.HideDropDown()
        Return Main.MdiChildren.OfType(Of T)().Last()
    End Function

    ''' <summary>
    ''' Opens a screen as Dynamic_Menu does (an MDI child of the menu), after logging in once.
    ''' </summary>
    Public Function OpenScreen(Of T As {Form, New})() As T
        LoggedIn()
        Dim Screen As New T
        Screen.MdiParent = IxsaDex.My.MyProject.Forms.Dynamic_Menu
        Dialogs(Sub() Screen.Show())
        Return Screen
    End Function

    ''' <summary>
    ''' Runs Action while a timer answers each message box it opens, in turn with Answers (then
    ''' OK or Yes), and hands any other modal form to OnForm. Returns the message boxes' texts.
    ''' </summary>
    Public Function Dialogs(ByVal Action As Action, Optional ByVal Answers As DialogResult() = Nothing, Optional ByVal OnForm As Action(Of Form) = Nothing) As List(Of String)
        Dim Seen As New List(Of String)
        Dim Pending As New Queue(Of DialogResult)(If(Answers, New DialogResult() {}))
        Dim Handled As New HashSet(Of Form)
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick, Sub()
                                    For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not Open.Modal OrElse Handled.Contains(Open) Then Continue For
                                        If Open.GetType().Name = "MessageBoxForm" Then
                                            Seen.Add(CStr(Field(Open, "msgbox_text")))
                                            Dim Buttons As MessageBoxButtons = Field(Open, "msgbox_buttons")
                                            Dim Answer As DialogResult = If(Buttons = MessageBoxButtons.YesNo OrElse Buttons = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
                                            If Pending.Count > 0 Then Answer = Pending.Dequeue()
                                            Open.DialogResult = Answer
                                        ElseIf OnForm IsNot Nothing Then
                                            Handled.Add(Open)
                                            OnForm(Open)
                                        End If
                                    Next
                                End Sub
        Ticker.Start()
        Try
            Action()
            Application.DoEvents()
        Finally
            Ticker.Dispose()
        End Try
        Return Seen
    End Function

    ''' <summary>
    ''' Raises one of a control's events as the user's action does (OnLeave, OnDoubleClick ...).
    ''' </summary>
    Public Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
    End Sub

    ''' <summary>
    ''' A key typed into a control (its KeyPress handlers run); Enter is ChrW(13).
    ''' </summary>
    Public Sub Press(ByVal Target As Control, ByVal Key As Char)
        Raise(Target, "OnKeyPress", New KeyPressEventArgs(Key))
    End Sub

    ''' <summary>
    ''' A double click on Row of List as the user's: the row selected and focused, then the list's
    ''' OnDoubleClick.
    ''' </summary>
    Public Sub DoubleClick(ByVal List As ListView, ByVal Row As ListViewItem)
        Row.Selected = True
        Row.Focused = True
        Raise(List, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Function Field(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Target)
    End Function

    ''' <summary>
    ''' Rows read straight from the test database, to check what a job wrote.
    ''' </summary>
    Public Function Rows(ByVal Query As String) As DataTable
        Rows = New DataTable
        Using Adapter As New SqlDataAdapter(Query, "Data Source=" & CServer & ";Initial Catalog=" & CDatabase & ";User Id=" & CUserId & ";Password=" & CPassword)
            Adapter.Fill(Rows)
        End Using
    End Function

    ''' <summary>
    ''' The first column of the first row of Query, or Nothing.
    ''' </summary>
    Public Function Scalar(ByVal Query As String) As Object
        Dim Table As DataTable = Rows(Query)
        If Table.Rows.Count = 0 Then Return Nothing
        Return Table.Rows(0)(0)
    End Function

    ''' <summary>
    ''' Runs a statement on the test database, to make the rows a job needs before a test drives
    ''' its screen.
    ''' </summary>
    Public Sub ExecuteSql(ByVal Statement As String, ByVal ParamArray Parameters As SqlParameter())
        Using Connection As New SqlConnection("Data Source=" & CServer & ";Initial Catalog=" & CDatabase & ";User Id=" & CUserId & ";Password=" & CPassword)
            Connection.Open()
            Using Command As New SqlCommand(Statement, Connection)
                Command.Parameters.AddRange(Parameters)
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs a statement on the test database with Values as its parameters @p0, @p1 ..., to make
    ''' the rows a job needs before a test drives its screen.
    ''' </summary>
    Public Sub Exec(ByVal Statement As String, ByVal ParamArray Values As Object())
        UseTestServer()
        ExecuteSql(Statement, Values.Select(Function(Value, Index) New SqlParameter("@p" & Index, Value)).ToArray())
    End Sub

    ''' <summary>
    ''' A code no earlier call gave (letters go in front of it): the time of day to the millisecond,
    ''' taken after a short wait so that two calls never give the same.
    ''' </summary>
    Public Function Unique() As String
        Threading.Thread.Sleep(2)
        Return DateTime.Now.ToString("HHmmssfff")
    End Function

    ''' <summary>
    ''' The PDFs the printer queue has written so far (IXSADEX_PDF_DIR, as stubs/printer/setup.sh has it).
    ''' </summary>
    Public Function PdfFiles() As String()
        Dim Folder As String = Environment.GetEnvironmentVariable("IXSADEX_PDF_DIR")
        If String.IsNullOrEmpty(Folder) Then Folder = "/tmp/ixsadex-pdf"
        Return If(IO.Directory.Exists(Folder), IO.Directory.GetFiles(Folder, "*.pdf"), New String() {})
    End Function

    ''' <summary>
    ''' The text (pdftotext -layout) of the PDF written after the files in Before that matches
    ''' Pattern; the queue turns a job into a PDF in its own time, so this waits (a minute at most).
    ''' </summary>
    Public Function PrintedText(ByVal Before As String(), ByVal Pattern As String) As String
        Dim Limit As DateTime = DateTime.Now.AddSeconds(60)
        Do
            For Each Pdf As String In PdfFiles().Except(Before)
                Dim Start As New ProcessStartInfo("pdftotext", "-layout """ & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using Tool As Process = Process.Start(Start)
                    Dim Text As String = Tool.StandardOutput.ReadToEnd()
                    Tool.WaitForExit()
                    If Regex.IsMatch(Text, Pattern) Then Return Text
                End Using
            Next
            Threading.Thread.Sleep(250)
        Loop While DateTime.Now < Limit
        Throw New TimeoutException("No PDF showing " & Pattern & " arrived")
    End Function

    ''' <summary>How many times Word stands on its own (between spaces or line ends) in Text.</summary>
    Public Function Occurrences(ByVal Text As String, ByVal Word As String) As Integer
        Return Text.Split(New Char() {" "c, ChrW(10), ChrW(13), ChrW(12)}, StringSplitOptions.RemoveEmptyEntries).Count(Function(W) W = Word)
    End Function
End Module
