' Maintains the set of menu entries each user may open within a selected company. Kosong clears
' the form, fills the company list and builds a two-level tree from master_menu; BtnCari then
' looks the user up and ticks the child nodes they already hold. BtnSimpan replaces the user's
' rows in usersmenu with the ticked nodes, and BtnHapus deletes them. Tree node text is "caption /
' child" and company text is "code - name", and every query recovers its key values by splitting
' those strings. Each database action is wrapped in OpenConn and CloseConn.
Imports System.Data.SqlClient

Public Class Users_Menu
    ''' <summary>
    ''' Holds the root node currently being filled while Kosong attaches that root's children.
    ''' </summary>
    Dim BaseNode As TreeNode
    Dim Pisah() As String
    ''' <summary>
    ''' Set once a root's own child code has been inserted during a save, so that later ticked
    ''' children of the same root do not insert it again.
    ''' </summary>
    Dim ByPass As Boolean

    Private Sub Users_Menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        TxtUserID.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form to its starting state. It is called on load, on Clear, and after every save
    ''' or delete, so the tree and company list are rebuilt each time.
    ''' </summary>
    Private Sub Kosong()
        TxtUserID.Text = ""
        TxtUserName.Text = ""
        TxtUserLevel.Text = ""
        Call OpenConn()
        CmbPerusahaan.Items.Clear()
        ' Each entry is shown as "code - name"; later handlers take the text before the first "-"
        ' as the company code.
        Using DrP As SqlDataReader = Open("select kode_perusahaan,nama from perusahaan order by kode_perusahaan", False)
            While DrP.Read
                CmbPerusahaan.Items.Add(DrP.Item("Kode_perusahaan") & " - " & DrP.Item("nama"))
            End While
        End Using
        TreeView1.Nodes.Clear()
        ' Rows with kdlevel '0' become root nodes. For each root, the rows whose parent equals
        ' that root's child code become its children, ordered by child, so the tree never goes
        ' deeper than two levels.
        Using DsT As DataSet = Binding("select * from master_menu where kdlevel = '0'", True)
            Dim RowsN As Integer
            Dim DtT As DataTable = DsT.Tables("MyTable")
            For RowsN = 0 To DtT.Rows.Count - 1
                BaseNode = TreeView1.Nodes.Add(DtT.Rows(RowsN).Item("Caption") & " / " & DtT.Rows(RowsN).Item("child"))
                Using DrC As SqlDataReader = Open("select * from master_menu where parent = '" & Replace(Convert.ToString(DtT.Rows(RowsN).Item("child")), "'", "''") & "' order by child", True)
                    While DrC.Read
                        BaseNode.Nodes.Add(DrC.Item("caption") & " / " & DrC.Item("child"))
                    End While
                End Using
            Next
            DtT = Nothing
        End Using
        TreeView1.ExpandAll()
        Call CloseConn()
        ' Delete stays disabled until a search finds a user, so it cannot run against a user ID
        ' that was only typed.
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        TxtUserID.Focus()
    End Sub

    Private Sub TxtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUserID.KeyPress
        ' Enter in the user ID box runs the same search as the Find button.
        If e.KeyChar = Chr(13) Then
            Call BtnCari_Click(TxtUserID, e)
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Dim RowsN As Integer
        Dim RowsN2 As Integer
        If TxtUserID.Text.Trim.Length = 0 Then
            MessageBox.Show("User ID harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUserID.Focus()
            Exit Sub
        End If

        ' Every box is cleared first so ticks from the previously loaded user do not carry over.
        ' Unticking a root also raises AfterCheck, which unticks its children.
        For RowsN = 0 To TreeView1.Nodes.Count - 1
            TreeView1.Nodes(RowsN).Checked = False
            For RowsN2 = 0 To TreeView1.Nodes(RowsN).Nodes.Count - 1
                TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = False
            Next RowsN2
        Next RowsN

        ' For "001 - Head Office", index 0 trimmed gives "001". Single quotes in each value are
        ' doubled before being placed inside the SQL literal.
        xSplit = CmbPerusahaan.Text.Split("-")
        Call OpenConn()
        Using DsT As DataSet = Binding("select userid,username,userlevel from users where kode_perusahaan = '" & Replace(xSplit(0).Trim, "'", "''") & "' and userid = '" & Replace(TxtUserID.Text, "'", "''") & "'", False)
            Dim DtT As DataTable = DsT.Tables("MyTable")
            If DtT.Rows.Count <> 0 Then
                TxtUserID.Text = DtT.Rows(0).Item("userid")
                TxtUserName.Text = DtT.Rows(0).Item("username")
                ' Any userlevel other than "1" or "2", including an unexpected value, is displayed
                ' as Operator.
                If DtT.Rows(0).Item("userlevel") = "1" Then
                    TxtUserLevel.Text = "1 - Administrator"
                ElseIf DtT.Rows(0).Item("userlevel") = "2" Then
                    TxtUserLevel.Text = "2 - Supervisor"
                Else
                    TxtUserLevel.Text = "3 - Operator"
                End If
                TreeView1.Focus()

                xSplit2 = CmbPerusahaan.Text.Split("-")

                ' Only child nodes are looked up, one query per child, so root nodes stay unticked
                ' after a search. For "Sales / SL01", splitting on "/" and trimming index 1 gives
                ' "SL01". This works only while the caption itself contains no "/".
                For RowsN = 0 To TreeView1.Nodes.Count - 1
                    For RowsN2 = 0 To TreeView1.Nodes(RowsN).Nodes.Count - 1
                        xSplit = TreeView1.Nodes(RowsN).Nodes(RowsN2).Text.Split("/")
                        Using DsT2 As DataSet = Binding("select userid from usersmenu where kode_perusahaan = '" & Replace(xSplit2(0).Trim, "'", "''") & "' and userid = '" & Replace(TxtUserID.Text, "'", "''") & "' and child = '" & Replace(xSplit(1).Trim, "'", "''") & "'", True)
                            Dim DtT2 As DataTable = DsT2.Tables("MyTable")
                            If DtT2.Rows.Count <> 0 Then
                                TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = True
                            Else
                                TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = False
                            End If
                            DtT2 = Nothing
                        End Using
                    Next RowsN2
                Next RowsN
                BtnHapus.Enabled = True
            Else
                MessageBox.Show("User ID tidak ditemukan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtUserID.Text = ""
                TxtUserName.Text = ""
                TxtUserLevel.Text = ""
                BtnHapus.Enabled = False
                TxtUserID.Focus()
            End If
            DtT = Nothing
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnChkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChkAll.Click
        Dim RowsN As Integer
        Dim RowsN2 As Integer
        For RowsN = 0 To TreeView1.Nodes.Count - 1
            TreeView1.Nodes(RowsN).Checked = True
            For RowsN2 = 0 To TreeView1.Nodes(RowsN).Nodes.Count - 1
                TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = True
            Next RowsN2
        Next RowsN
    End Sub

    Private Sub BtnUChkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUChkAll.Click
        Dim RowsN As Integer
        Dim RowsN2 As Integer
        For RowsN = 0 To TreeView1.Nodes.Count - 1
            TreeView1.Nodes(RowsN).Checked = False
            For RowsN2 = 0 To TreeView1.Nodes(RowsN).Nodes.Count - 1
                TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = False
            Next RowsN2
        Next RowsN
    End Sub

    ''' <summary>
    ''' Ticking or unticking a node pushes the same state down to all of its descendants. Unticking
    ''' a child does not change its parent.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        If e.Node.Checked = True Then
            CheckNode(e.Node.Nodes)
        Else
            UnCheckNode(e.Node.Nodes)
        End If
    End Sub

    ''' <summary>
    ''' Walks the collection depth-first and ticks every node. Because no branch ever returns a
    ''' node, the result is always Nothing and the loop never stops early. Each assignment also
    ''' raises AfterCheck for that node, which repeats the walk over the node's own children.
    ''' </summary>
    Public Function CheckNode(ByVal _nodeCollection As TreeNodeCollection) As TreeNode

        For Each tn As TreeNode In _nodeCollection
            tn.Checked = True
            Dim tnResult As TreeNode = CheckNode(tn.Nodes)
            If Not tnResult Is Nothing Then
                Return tnResult
            End If
        Next tn 'Recuse for the next child. 

        Return Nothing
    End Function

    ''' <summary>
    ''' Mirror of CheckNode that unticks every node. It also always returns Nothing.
    ''' </summary>
    Public Function UnCheckNode(ByVal _nodeCollection As TreeNodeCollection) As TreeNode

        For Each tn As TreeNode In _nodeCollection
            tn.Checked = False
            Dim tnResult As TreeNode = UnCheckNode(tn.Nodes)
            If Not tnResult Is Nothing Then
                Return tnResult
            End If
        Next tn 'Recuse for the next child. 

        Return Nothing
    End Function

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim RowsN As Integer
        Dim RowsN2 As Integer

        If TxtUserID.Text.Trim.Length = 0 Then
            MessageBox.Show("User id harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUserID.Focus()
            Exit Sub
        End If

        ' Builds one "0"/"1" flag per root in CekA and one per child in CekD. A "1" anywhere in
        ' either string means at least one node is ticked.
        Dim CekA As String = ""
        Dim CekD As String = ""

        xSplit2 = CmbPerusahaan.Text.Split("-")

        For RowsN = 0 To TreeView1.Nodes.Count - 1
            If TreeView1.Nodes(RowsN).Checked = True Then
                CekA = CekA & "1"
            Else
                CekA = CekA & "0"
            End If
            For RowsN2 = 0 To TreeView1.Nodes(RowsN).Nodes.Count - 1
                If TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = True Then
                    CekD = CekD & "1"
                Else
                    CekD = CekD & "0"
                End If
            Next RowsN2
        Next RowsN

        If InStr(CekA, "1", CompareMethod.Text) = 0 AndAlso InStr(CekD, "1", CompareMethod.Text) = 0 Then
            MessageBox.Show("Anda belum memilih privilege menu . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TreeView1.Focus()
            Exit Sub
        End If

        Call OpenConn()
        ' Saving first removes all existing rows for this company and user, then inserts the
        ' current selection, so the table ends up holding exactly what is ticked.
        Call Execute("Delete from usersmenu where kode_perusahaan = '" & Replace(xSplit2(0).Trim, "'", "''") & "' and userid = '" & Replace(TxtUserID.Text, "'", "''") & "'", False)
        ByPass = False

        For RowsN = 0 To TreeView1.Nodes.Count - 1
            For RowsN2 = 0 To TreeView1.Nodes(RowsN).Nodes.Count - 1
                ' Only ticked children produce rows. A root is stored only when at least one of
                ' its children is ticked; a ticked root with no ticked children writes nothing.
                ' Example: root "Sales / SL" with children SL01 ticked and SL02 unticked inserts
                ' SL and SL01.
                If TreeView1.Nodes(RowsN).Nodes(RowsN2).Checked = True Then
                    If ByPass = False Then
                        xSplit = TreeView1.Nodes(RowsN).Text.Split("/")
                        Call Execute("Insert into usersmenu(kode_perusahaan,userid,child) values('" & Replace(xSplit2(0).Trim, "'", "''") & "','" & Replace(TxtUserID.Text, "'", "''") & "','" & Replace(xSplit(1).Trim, "'", "''") & "')", False)
                        ByPass = True
                    End If
                    Pisah = TreeView1.Nodes(RowsN).Nodes(RowsN2).Text.Split("/")
                    Call Execute("Insert into usersmenu(kode_perusahaan,userid,child) values('" & Replace(xSplit2(0).Trim, "'", "''") & "','" & Replace(TxtUserID.Text, "'", "''") & "','" & Replace(Pisah(1).Trim, "'", "''") & "')", False)
                End If
            Next RowsN2
            ' Reset after each root so the next root's code can be inserted once.
            ByPass = False
        Next RowsN

        Call CloseConn()
        Call Kosong()
        CmbPerusahaan.Focus()
    End Sub

    Private Sub CmbPerusahaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPerusahaan.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtUserID.Focus()
        End If
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Tanya As String

        Tanya = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The dialog result is held in a String and compared with vbYes; choosing No leaves
        ' usersmenu unchanged.
        If Tanya = vbYes Then
            Pisah = CmbPerusahaan.Text.Split("-")
            Call OpenConn()
            ' Removes only this user's menu rows for the selected company; the users record itself
            ' is not touched here.
            Call Execute("Delete From UsersMenu where kode_perusahaan = '" & Replace(Pisah(0).Trim, "'", "''") & "' and userid = '" & Replace(TxtUserID.Text, "'", "''") & "'", False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Call Kosong()
        CmbPerusahaan.Focus()
    End Sub

End Class
