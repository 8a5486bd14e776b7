' Maintains the master_menu table as a two-level menu. Parent rows have kdlevel '0' and a NULL
' parent; child rows have kdlevel '1' and a code made of the parent code plus a zero-padded index.
' Kosong resets the form to insert mode and refills ListView1 with every row. The Leave handlers
' and the list double-click look a code up; when it exists, they load the row, switch Button1 to
' update mode and keep the code in KdChild as the UPDATE key. Choosing a parent in ComboBox2
' suggests the next free child index, and Button5 filters the list by a chosen column.
Imports System.Data.SqlClient

Public Class Master_Menu
    ''' <summary>
    ''' Last result of splitting a "code - caption" string on "-"; element 0, trimmed, is the parent
    ''' code. It is shared by several handlers and overwritten on each use.
    ''' </summary>
    Dim Pisah As String()
    ''' <summary>
    ''' Code of the row that was last loaded. Button1 uses it in the UPDATE's WHERE clause, so
    ''' editing the code fields renames that row instead of touching another one.
    ''' </summary>
    Dim KdChild As String
    Private Sub Master_Menu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.Columns.Add("Child", 80, HorizontalAlignment.Center)
        ListView1.Columns.Add("Parent", 80, HorizontalAlignment.Center)
        ListView1.Columns.Add("KdLevel", 80, HorizontalAlignment.Center)
        ListView1.Columns.Add("Caption", 200, HorizontalAlignment.Left)
        ListView1.Columns.Add("FormName", 200, HorizontalAlignment.Left)
        ListView1.View = View.Details
        Kosong()
        ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the text can be placed inside a single-quoted SQL literal; for
    ''' example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function Aman(ByVal Teks As String) As String
        Return Replace(Teks, "'", "''")
    End Function

    ''' <summary>
    ''' Returns the form to insert mode: the type choice is cleared, only TextBox2 stays enabled
    ''' until a type is picked, Button1 reads "&amp;Simpan" and delete is off. It then reloads
    ''' ListView1 with all rows ordered by child and refills the search-column list.
    ''' </summary>
    Private Sub Kosong()
        ' ComboBox1's items are rebuilt on each reset, so index 0 is always "Menu Parent" and
        ' index 1 is always "Menu Child". These indexes are the kdlevel values that Button1
        ' writes.
        ComboBox1.Items.Clear()
        ComboBox1.SelectedIndex = -1
        ComboBox1.Items.Add("Menu Parent")
        ComboBox1.Items.Add("Menu Child")
        TextBox1.Text = ""
        TextBox1.Enabled = False
        ComboBox2.Enabled = False
        ComboBox2.SelectedIndex = -1
        TextBox2.Enabled = True
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        Button1.Text = "&Simpan"
        Button1.Enabled = True
        Button2.Enabled = False

        OpenConn()
        ListView1.Items.Clear()
        Using Rd As SqlDataReader = Open("Select * from master_menu order by child", False)
            Do While Rd.Read()
                Dim items As ListViewItem = ListView1.Items.Add(General_Class.CekNULL(Rd("Child")))
                items.SubItems.Add(General_Class.CekNULL(Rd("parent")))
                items.SubItems.Add(General_Class.CekNULL(Rd("KdLevel")))
                items.SubItems.Add(General_Class.CekNULL(Rd("caption")))
                items.SubItems.Add(General_Class.CekNULL(Rd("formname")))
            Loop
        End Using
        CloseConn()
        ComboBox3.Items.Clear()
        ComboBox3.SelectedIndex = -1
        ' These entries are spliced verbatim into Button5's WHERE clause, so each must match a
        ' master_menu column name.
        ComboBox3.Items.Add("Child")
        ComboBox3.Items.Add("Parent")
        ComboBox3.Items.Add("KdLevel")
        ComboBox3.Items.Add("Caption")
        ComboBox3.Items.Add("FormName")
        TextBox8.Text = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Kosong()
        ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' The KeyPress handlers make Enter (Chr(13)) move focus to the next field in entry order.
    ''' Where the next field depends on the menu type, they skip whichever field is disabled.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox1.Enabled Then
                TextBox1.Focus()
            Else
                ComboBox2.Focus()
            End If
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox2.Enabled Then
                TextBox2.Focus()
            Else
                TextBox3.Focus()
            End If
        End If
    End Sub

    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            TextBox3.Focus()
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = Chr(13) Then
            TextBox4.Focus()
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = Chr(13) Then
            Button1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 (parent) enables only the parent-code box. Any other index enables the parent picker
    ''' and the index box, and fills ComboBox2 with every kdlevel '0' row as "code - caption".
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then
            TextBox1.Enabled = True
            ComboBox2.Enabled = False
            TextBox2.Enabled = False
        Else
            ComboBox2.Enabled = True
            TextBox1.Enabled = False
            TextBox2.Enabled = True
            OpenConn()
            ' Only top-level rows are offered as parents, so a child can never be chosen as the
            ' parent of another child.
            Using Rd As SqlDataReader = Open("select * from master_menu where kdlevel = '0' order by child", False)
                ComboBox2.Items.Clear()
                ComboBox2.SelectedIndex = -1
                Do While Rd.Read()
                    ComboBox2.Items.Add(General_Class.CekNULL(Rd("child")) & " - " & General_Class.CekNULL(Rd("caption")))
                Loop
            End Using
            CloseConn()
        End If
    End Sub

    ''' <summary>
    ''' Computes the next child index for the chosen parent and puts it in TextBox2. Changing
    ''' ComboBox2.SelectedIndex in code also runs this handler, which is why the loaders set
    ''' TextBox2 after selecting the parent.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex = -1 Then Exit Sub
        Me.Pisah = ComboBox2.Text.Split("-")
        OpenConn()
        Dim Rd As SqlDataReader
        Dim Hitung As Double
        Dim Isi As String
        Hitung = 1
        Isi = ""
        ' Picks the highest child code among the rows that name this parent. The parent row also
        ' matches, but it sorts below its children in descending order, so it comes back only when
        ' no child exists yet.
        SQL = "select top 1 * from master_menu where parent = '" & Aman(Pisah(0).Trim) & "' or child = '" & Aman(Pisah(0).Trim) & "' order by child desc"
        Rd = Open(SQL, False)
        Using Rd
            If Rd.Read Then
                ' Only a child row carries an index to increment. If the top row is the parent
                ' itself, no child exists yet and numbering starts at "001".
                If Not Rd("kdlevel") = "0" Then
                    ' The index is the part of the child code after the parent code. For example,
                    ' parent "A" with top child "A002" gives Mid("A002", 2) = "002", so Hitung = 2
                    ' + 1 = 3.
                    Hitung = CDbl(Mid(Rd("child"), Pisah(0).Trim.Length + 1)) + 1
                    ' Pads to three digits: 3 becomes "003" and 10 becomes "010". From 100 upward,
                    ' the number is used as it stands.
                    Select Case Hitung
                        Case 0 To 9
                            Isi = "00" & Hitung
                        Case 10 To 99
                            Isi = "0" & Hitung
                        Case Else
                            Isi = Hitung
                    End Select
                Else
                    Isi = "001"
                End If
            Else
                Isi = "001"
            End If
        End Using
        TextBox2.Text = Isi
        CloseConn()
    End Sub

    ''' <summary>
    ''' Saves the entry. It first checks the required fields for the chosen type, then builds the
    ''' child and parent values, then inserts or updates depending on Button1's caption. On success,
    ''' it resets the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ComboBox1.SelectedIndex = -1 Then
            MessageBox.Show("Tipe menu harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ComboBox1.Focus()
            Exit Sub
        End If

        If ComboBox1.SelectedIndex = 0 Then
            If TextBox1.Text.Trim.Length = 0 Then
                MessageBox.Show("Parent name harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox1.Focus()
                Exit Sub
            End If
            If TextBox3.Text.Trim.Length = 0 Then
                MessageBox.Show("Menu text harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox3.Focus()
                Exit Sub
            End If
            If TextBox4.Text.Trim.Length = 0 Then
                MessageBox.Show("Form name harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox4.Focus()
                Exit Sub
            End If
        Else
            If ComboBox2.Text.Trim.Length = 0 Then
                MessageBox.Show("Parent name harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBox2.Focus()
                Exit Sub
            End If
            If TextBox2.Text.Trim.Length = 0 Then
                MessageBox.Show("Child index harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox2.Focus()
                Exit Sub
            End If
            If TextBox3.Text.Trim.Length = 0 Then
                MessageBox.Show("Menu text harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox3.Focus()
                Exit Sub
            End If
            If TextBox4.Text.Trim.Length = 0 Then
                MessageBox.Show("Form name harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox4.Focus()
                Exit Sub
            End If
        End If
        Dim Child As String = ""
        Dim Parent As String = ""
        ' A parent's code is typed directly, and its parent column gets the unquoted SQL keyword
        ' NULL. A child's code joins the parent code to the index, for example "A" & "003" =
        ' "A003", and its parent value is quoted.
        If ComboBox1.SelectedIndex = 0 Then
            Child = TextBox1.Text
            Parent = "NULL"
        Else
            Me.Pisah = ComboBox2.Text.Split("-")
            Child = Pisah(0).Trim & TextBox2.Text
            Parent = "'" & Aman(Pisah(0).Trim) & "'"
        End If

        OpenConn()
        ' The "&Simpan" caption means no existing row was loaded. The loaders change the caption
        ' to "&Update" when the typed code is found.
        If Button1.Text = "&Simpan" Then
            SQL = "Insert into master_menu (child,parent,kdlevel,caption,formname)" & _
            " values('" & Aman(Child) & "'," & Parent & ",'" & ComboBox1.SelectedIndex & "','" & _
            Aman(TextBox3.Text) & "','" & Aman(TextBox4.Text) & "')"
        Else
            SQL = "Update Master_Menu set child = '" & Aman(Child) & "',parent = " & Parent & ",kdlevel = '" & _
            ComboBox1.SelectedIndex & "',caption = '" & Aman(TextBox3.Text) & "',formname = '" & _
            Aman(TextBox4.Text) & "' where child = '" & Aman(KdChild) & "'"
        End If
        Execute(SQL, False)
        CloseConn()

        Kosong()
        ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the typed code. If found, it loads the row into the form and switches to update
    ''' mode. If not found, it clears the detail fields and stays in insert mode. Nothing happens
    ''' until a menu type is chosen.
    ''' </summary>
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        OpenConn()
        Using Rd As SqlDataReader = Open("select * from master_menu where child = '" & Aman(TextBox1.Text) & "'", False)
            If Rd.Read Then
                ' Setting the type from the stored kdlevel runs ComboBox1_SelectedIndexChanged
                ' when the index changes. For a child, that refills ComboBox2 before the loop
                ' below searches it.
                ComboBox1.SelectedIndex = CInt(Rd("kdlevel"))
                If Rd("kdlevel") = 0 Then
                    TextBox1.Text = Rd("child")
                    KdChild = Rd("child")
                    ComboBox2.SelectedIndex = -1
                    TextBox2.Text = ""
                Else
                    TextBox1.Text = ""
                    ' Selects the ComboBox2 entry whose code matches the row's parent. This
                    ' selection overwrites TextBox2 with a suggested index, so the real index is
                    ' written to TextBox2 afterwards.
                    For i = 0 To ComboBox2.Items.Count - 1
                        Me.Pisah = ComboBox2.Items(i).ToString.Split("-")
                        If General_Class.CekNULL(Rd("parent")) = Pisah(0).Trim Then
                            ComboBox2.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    ' Strips the parent code from the child code. For example, "A003" with parent
                    ' "A" leaves "003".
                    TextBox2.Text = Mid(Rd("child"), Rd("parent").ToString.Trim.Length + 1)
                    Me.Pisah = ComboBox2.Text.Split("-")
                    KdChild = Pisah(0).Trim & TextBox2.Text
                End If
                TextBox3.Text = Rd("caption")
                TextBox4.Text = Rd("formname")
                ' Saving and deleting an existing row are enabled only when UserLevel is "1".
                ' Other users see the row with both buttons off.
                If UserLevel = "1" Then
                    Button1.Text = "&Update"
                    Button1.Enabled = True
                    Button2.Enabled = True
                Else
                    Button1.Text = "&Update"
                    Button1.Enabled = False
                    Button2.Enabled = False
                End If
            Else
                ComboBox2.SelectedIndex = -1
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox4.Text = ""
                Button1.Text = "&Simpan"
                Button1.Enabled = True
                Button2.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Does the same lookup as TextBox1_Leave, but for a child. The key is the chosen parent code
    ''' followed by the typed index. Both a type and a parent must be selected first.
    ''' </summary>
    Private Sub TextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Leave
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        If ComboBox2.SelectedIndex = -1 Then Exit Sub
        OpenConn()
        Dim Rd As SqlDataReader
        Me.Pisah = ComboBox2.Text.Split("-")
        Rd = Open("select * from master_menu where child = '" & Aman(Pisah(0).Trim & TextBox2.Text) & "'", False)
        Using Rd
            If Rd.Read Then
                ComboBox1.SelectedIndex = CInt(Rd("kdlevel"))
                If Rd("kdlevel") = 0 Then
                    TextBox1.Text = Rd("child")
                    KdChild = Rd("child")
                    ComboBox2.SelectedIndex = -1
                    TextBox2.Text = ""
                Else
                    TextBox1.Text = ""
                    For i = 0 To ComboBox2.Items.Count - 1
                        Me.Pisah = ComboBox2.Items(i).ToString.Split("-")
                        If General_Class.CekNULL(Rd("parent")) = Pisah(0).Trim Then
                            ComboBox2.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    TextBox2.Text = Mid(Rd("child"), Rd("parent").ToString.Trim.Length + 1)
                    Me.Pisah = ComboBox2.Text.Split("-")
                    KdChild = Pisah(0).Trim & TextBox2.Text
                End If
                TextBox3.Text = Rd("caption")
                TextBox4.Text = Rd("formname")
                Button1.Text = "&Update"
                If UserLevel = "1" Then
                    Button1.Enabled = True
                    Button2.Enabled = True
                Else
                    Button1.Enabled = False
                    Button2.Enabled = False
                End If
            Else
                TextBox3.Text = ""
                TextBox4.Text = ""
                Button1.Text = "&Simpan"
                Button1.Enabled = True
                Button2.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Deletes the current row after confirmation. A row that some other row names as its parent is
    ''' refused, so deleting never leaves children pointing at a missing parent.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenConn()
        Dim Rd As SqlDataReader
        Dim Child As String = ""
        If ComboBox1.SelectedIndex = 0 Then
            SQL = "select * from master_menu where parent = '" & Aman(TextBox1.Text) & "'"
            Child = TextBox1.Text
        Else
            Me.Pisah = ComboBox2.Text.Split("-")
            SQL = "select * from master_menu where parent = '" & Aman(Pisah(0).Trim & TextBox2.Text) & "'"
            Child = Pisah(0).Trim & TextBox2.Text
        End If

        Rd = Open(SQL, False)
        Using Rd
            If Rd.Read() Then
                MessageBox.Show("Anda tidak dapat menghapus menu ini, karena merupakan parent dari child menu", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Kosong()
                ComboBox1.Focus()
                Exit Sub
            End If
        End Using

        Dim Iji As String
        Iji = MessageBox.Show("Anda yakin akan menghapus menu ini . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Iji = vbYes Then
            Execute("delete from master_menu where child = '" & Aman(Child) & "'", False)
        End If
        CloseConn()
        Kosong()
        ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Filters ListView1 to rows where the chosen column contains the typed text. The text is
    ''' wrapped in % wildcards and the results are ordered by child.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ComboBox3.SelectedIndex = -1 Then
            MessageBox.Show("Kolom harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ComboBox3.Focus()
            Exit Sub
        End If
        If TextBox8.Text = "" Then
            MessageBox.Show("Value harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox8.Focus()
            Exit Sub
        End If
        OpenConn()
        Dim Rd As SqlDataReader
        ListView1.Items.Clear()
        Rd = Open("Select * from master_menu where " & ComboBox3.Text & " like '%" & Aman(TextBox8.Text) & "%' order by child", False)
        Using Rd
            Do While Rd.Read()
                Dim items As ListViewItem = ListView1.Items.Add(General_Class.CekNULL(Rd("Child")))
                items.SubItems.Add(General_Class.CekNULL(Rd("parent")))
                items.SubItems.Add(General_Class.CekNULL(Rd("KdLevel")))
                items.SubItems.Add(General_Class.CekNULL(Rd("caption")))
                items.SubItems.Add(General_Class.CekNULL(Rd("formname")))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub ComboBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress
        If e.KeyChar = Chr(13) Then
            TextBox8.Focus()
        End If
    End Sub

    Private Sub TextBox8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Pressing Enter in the value box runs the same search as clicking Button5.
            Button5_Click(TextBox8, e)
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the form. Column 2 holds kdlevel: "0" fills the parent code and
    ''' runs TextBox1_Leave; otherwise the parent is selected in ComboBox2 and the index is taken
    ''' from the child code before running TextBox2_Leave.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.Items.Count = 0 Then Exit Sub
        If ListView1.FocusedItem.SubItems(2).Text = "0" Then
            ComboBox1.SelectedIndex = 0
            TextBox1.Text = ListView1.FocusedItem.Text
            TextBox1_Leave(ListView1, e)
        Else
            ComboBox1.SelectedIndex = 1
            For i = 0 To ComboBox2.Items.Count - 1
                Me.Pisah = ComboBox2.Items(i).ToString.Split("-")
                If ListView1.FocusedItem.SubItems(1).Text = Pisah(0).Trim Then
                    ComboBox2.SelectedIndex = i
                    Exit For
                End If
            Next
            ' The index is set after ComboBox2 is chosen because choosing it writes a suggested
            ' index into TextBox2. For example, child "A003" under parent "A" gives "003".
            TextBox2.Text = Mid(ListView1.FocusedItem.Text, ListView1.FocusedItem.SubItems(1).Text.Trim.Length + 1)
            TextBox2_Leave(ListView1, e)
        End If
    End Sub
End Class
