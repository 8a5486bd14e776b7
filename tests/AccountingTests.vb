Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The accounting screens (menu Akuntansi), opened from the menu and driven as a user does on the
''' SQL Server stand-in: chart of accounts, budgets, opening balances, cash/bank account lists,
''' posting accounts, manual journals, the journal list and the period closings.
''' </summary>
Public Class AccountingTests

    <Fact>
    Public Sub ChartOfAccountsAddsChangesSearchesAndDeletesAnAccount()
        Dim Code As String = NewAccountCode()
        Dim Screen As Master_Accounts = OpenFromMenu(Of Master_Accounts)("Master Account")

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Screen.TxtKet.Text = "kas kecil " & Code
        Screen.CmbPosisi.SelectedIndex = 0
        Assert.Empty(Dialogs(Sub() Screen.BtnSimpan.PerformClick()))
        Assert.Equal("KAS KECIL " & Code & "|D", AccountRow(Code))
        Assert.Contains(Code, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal("KAS KECIL " & Code, Screen.TxtKet.Text)
        Screen.TxtKet.Text = "titipan " & Code
        Screen.CmbPosisi.SelectedIndex = 1
        Screen.BtnSimpan.PerformClick()
        Assert.Equal("TITIPAN " & Code & "|K", AccountRow(Code))

        Screen.CmbKolom.Text = "Keterangan"
        Screen.TxtValue.Text = "titipan " & Code
        Screen.BtnCari.PerformClick()
        Assert.Equal(New String() {Code & "|TITIPAN " & Code & "|K"}, Screen.L1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray())

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Anda yakin data ini akan dihapus . . ? ?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Null(AccountRow(Code))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub ChartOfAccountsRefusesAnAccountWithoutDescriptionAndTheDeleteOfAnAccountInJournalRows()
        Dim Code As String = NewAccountCode()
        Dim Screen As Master_Accounts = OpenFromMenu(Of Master_Accounts)("Master Account")

        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Screen.CmbPosisi.SelectedIndex = 0
        Assert.Equal(New String() {"Keterangan account harus diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Null(AccountRow(Code))

        AddAccount(Code, "DIPAKAI " & Code, "D")
        Exec("INSERT INTO Detail_Jurnal (Kode_Perusahaan, kode_voucher, kode_account, keterangan, debit, kredit, pagenumber) VALUES ('001', @p0, @p1, 'PAKAI', 1000, 0, 1)", "JE01X" & Code, Code)
        Screen.TxtKode.Text = Code
        Raise(Screen.TxtKode, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Anda yakin data ini akan dihapus . . ? ?", "Penghapusan tidak dapat dilakukan, karena masih dipakai di data detail jurnal"},
                     Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal("DIPAKAI " & Code & "|D", AccountRow(Code))
        Assert.Equal("", Screen.TxtKode.Text)
        Screen.Close()
    End Sub

    ' ---- helpers: opening from the menu, raising a control's events, prerequisite rows ----

    ''' <summary>
    ''' Opens a screen as a user does: the menu Akuntansi of Dynamic_Menu, then the item Caption.
    ''' </summary>
    Private Function OpenFromMenu(Of T As Form)(ByVal Caption As String) As T
        If String.IsNullOrEmpty(UserName) Then Login()
        Dim Menu As Dynamic_Menu = IxsaDex.My.MyProject.Forms.Dynamic_Menu
        Dim Before As New HashSet(Of Form)(Menu.MdiChildren)
        Dim Top As ToolStripMenuItem = Menu.Controls.OfType(Of MenuStrip)().First().Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = "Akuntansi")
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Top.PerformClick()
                                                      Top.DropDown.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = Caption).PerformClick()
                                                      Top.DropDown.Close()
                                                  End Sub)
        Assert.Empty(Messages)
        Return Menu.MdiChildren.OfType(Of T)().Single(Function(f) Not Before.Contains(f))
    End Function

    ''' <summary>Raises a control's event as the user's key, focus or mouse would (OnKeyPress, OnLeave, OnDoubleClick...).</summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
    End Sub

    Private Shared Sub PressEnter(ByVal Target As Control)
        Raise(Target, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Shared Sub Exec(ByVal Statement As String, ByVal ParamArray Values As Object())
        Using Connection As New SqlConnection("Data Source=" & CServer & ";Initial Catalog=" & CDatabase & ";User Id=" & CUserId & ";Password=" & CPassword)
            Connection.Open()
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>A six-digit account code no account of company 001 has yet, not ending in 000.</summary>
    Private Shared Function NewAccountCode() As String
        UseTestServer()
        Static Counter As Integer = CInt(DateTime.Now.TimeOfDay.TotalSeconds) Mod 80000 + 10000
        Do
            Counter += 1
            Dim Code As String = "9" & Counter.ToString("00000")
            If Not Code.EndsWith("000") AndAlso CInt(Scalar("select count(*) from accounts where kode_perusahaan = '001' and kode_account = '" & Code & "'")) = 0 Then Return Code
        Loop
    End Function

    Private Shared Sub AddAccount(ByVal Code As String, ByVal Name As String, ByVal Posisi As String)
        Exec("INSERT INTO accounts (kode_perusahaan, kode_account, keterangan, posisi, saldo) VALUES ('001', @p0, @p1, @p2, 0)", Code, Name, Posisi)
    End Sub

    ''' <summary>"keterangan|posisi" of the account, or Nothing when it is not there.</summary>
    Private Shared Function AccountRow(ByVal Code As String) As String
        Dim Table As DataTable = Rows("select keterangan, posisi from accounts where kode_perusahaan = '001' and kode_account = '" & Code & "'")
        If Table.Rows.Count = 0 Then Return Nothing
        Return Table.Rows(0)(0) & "|" & Table.Rows(0)(1)
    End Function
End Class
