' Builds an MDI main window whose menus come from vw_menu rows filtered by company code and user
' id. On load, each top-level row (kdlevel '0') becomes an item in a MenuStrip. Clicking an item
' looks up its child code and fills a drop-down with the rows whose parent equals that code.
' Clicking a child item reads its FormName, creates that form by reflection from the executing
' assembly and shows it as an MDI child. Each handler calls OpenConn before it queries.
Imports System.Data.SqlClient
Imports System.Reflection

Public Class Dynamic_Menu
    ''' <summary>
    ''' Disposing this window ends the whole application.
    ''' </summary>
    Private Sub Dynamic_Menu_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        End
    End Sub

    Private Sub Dynamic_Menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctl As Control

        Me.Text = Me.Text & "    Selamat Datang : " & UserName
        ToolStripStatusLabel4.Text = "Kode Perusahaan : " & KodePerusahaan & " - " & "Nama Perusahaan : " & NamaPerusahaan
        My.Application.ChangeCulture("id-id")
        My.Application.ChangeUICulture("id-id")
        OpenConn()

        ' Single quotes are doubled so values containing apostrophes stay inside the SQL literal;
        ' ordering by child sets the left-to-right menu order.
        Using ds As DataSet = Binding("select * from vw_menu where kdlevel = '0' and kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and userid = '" & Replace(UserID, "'", "''") & "' order by child", False)
            With ds.Tables("MyTable")
                If Not .Rows.Count = 0 Then
                    Dim MyMainMenu As New MenuStrip()
                    For idx As Integer = 0 To .Rows.Count - 1
                        ' Items keep only the caption text, and later handlers find their row
                        ' again by that caption, so when several rows share a caption only the
                        ' first row read is used.
                        MyMainMenu.Items.Add(CStr(.Rows(idx).Item("caption")), Nothing, AddressOf MainMenu_OnClick)
                        Me.Controls.Add(MyMainMenu)
                    Next
                End If
            End With
        End Using
        CloseConn()

        ' The MDI area is the form's MdiClient control, so it is found by type and recoloured.
        For Each ctl In Me.Controls
            If TypeOf ctl Is MdiClient Then
                ctl.BackColor = Color.DarkSeaGreen
                Exit For
            End If
        Next
    End Sub

    Private Sub MainMenu_OnClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim myChildCntxtMenu As New ContextMenuStrip
        Dim myMainMenu As ToolStripMenuItem
        Dim vSelectedForm As SqlDataReader
        Dim vChildMenuCode As String
        Dim vsDT As SqlDataReader
        Dim vArrChildMenu() As String
        Dim idx As Integer
        Dim vsub_child_code As String

        ' For a ToolStripMenuItem, ToString returns its Text, so the clicked caption is the lookup
        ' key.
        SQL = "Select Child from vw_menu Where caption = '" & Replace(sender.ToString, "'", "''") & "' and kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and userid = '" & Replace(UserID, "'", "''") & "'"
        OpenConn()
        vSelectedForm = Open(SQL, False)
        Using vSelectedForm
            If vSelectedForm.Read Then
                vChildMenuCode = CStr(vSelectedForm("child"))
            Else
                ' With no matching row the next query looks for parent = ''.
                vChildMenuCode = ""
            End If
        End Using

        SQL = "select caption from vw_menu where parent = '" & Replace(vChildMenuCode, "'", "''") & "' and kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and userid = '" & Replace(UserID, "'", "''") & "' order by child"
        vsDT = Open(SQL, False)
        Using vsDT
            ' The array always has at least one slot, so with no child rows the drop-down still
            ' gets one item whose text is Nothing.
            ReDim Preserve vArrChildMenu(0)
            If vsDT.HasRows Then
                ReDim Preserve vArrChildMenu(0)
                idx = 0
                While vsDT.Read
                    ' The array grows by one slot per row read, and Preserve keeps the earlier
                    ' captions.
                    ReDim Preserve vArrChildMenu(idx)
                    vArrChildMenu(idx) = CStr(vsDT("caption"))
                    idx = idx + 1
                End While
            End If
        End Using

        For Each vsub_child_code In vArrChildMenu
            myChildCntxtMenu.Items.Add(vsub_child_code, Nothing, AddressOf SelectedChildMenu_OnClick)
        Next

        myMainMenu = CType(sender, ToolStripMenuItem)

        ' A new drop-down replaces the previous one on every click, so the child list always
        ' reflects the current query.
        myMainMenu.DropDown = myChildCntxtMenu
        myMainMenu.ShowDropDown()
    End Sub

    Private Sub SelectedChildMenu_OnClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim vFormName As String = ""
        Dim vSelectedForm As New Form
        OpenConn()

        SQL = "Select FormName from vw_menu Where caption = '" & Replace(sender.ToString, "'", "''") & "' and kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and userid = '" & Replace(UserID, "'", "''") & "'"
        Using vsDR As SqlDataReader = Open(SQL, False)
            If vsDR.Read Then
                vFormName = vsDR(0).ToString()

                ' The form name must match a class in the IxsaDex namespace.
                vSelectedForm = DynamicallyLoadedObject(vFormName)
                ' Nothing here means no class matched FormName.
                If vSelectedForm IsNot Nothing Then
                    vSelectedForm.MdiParent = Me
                    vSelectedForm.Show()
                Else
                    MsgBox("Under Construction", MsgBoxStyle.Exclamation, "Technical Error")
                End If
            Else
                ' No row had this caption.
                MsgBox("Under Construction", MsgBoxStyle.Exclamation, "Technical Error")
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Resolves "IxsaDex." plus the name in the executing assembly. With args left as Nothing the
    ''' parameterless constructor is used. It returns Nothing when the type is not found, and the
    ''' final cast throws if the type is not a Form.
    ''' </summary>
    Private Function DynamicallyLoadedObject(ByVal objectName As String, _
            Optional ByVal args() As Object = Nothing) As Form
        Dim instance As Object = Nothing

        ' Get an instance of the current executing assembly.
        Dim execAssembly As Assembly = Assembly.GetExecutingAssembly()

        ' Retreive the type object for the given type to be created.
        Dim typeOb As Type = execAssembly.GetType("IxsaDex." & objectName)

        ' Create an instance of the given type using the given args -- late binding.
        If typeOb IsNot Nothing Then
            instance = Activator.CreateInstance(typeOb, args)
        End If

        Return CType(instance, Form)
    End Function

End Class
