' Looks up customers for the service form. In old-customer mode, typing a name fills LCustomer
' with matching rows. Picking a row by double-click or Enter puts its code in TxtKdCust and runs
' the same check as leaving that box, which fills in the customer fields or clears them. Nothing
' is queried while RBNew is checked or neither radio button is checked, and each lookup runs
' between OpenConn and CloseConn.
Imports System.Data.SqlClient
Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the list row being filled inside the reader loop.
    ''' </summary>
    Private Lv As ListViewItem

    Private Sub TxtNamaCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        ' An empty name hides the list instead of querying.
        If TxtNamaCust.Text.Trim.Length = 0 Then LCustomer.Visible = False : Exit Sub
        LCustomer.Visible = True
        OpenConn()

        LCustomer.Items.Clear()
        ' Doubling quotes keeps a name such as O'Neil one literal. The trailing % makes a prefix
        ' match, so "Bu" finds "Budi", limited to 30 rows with blacklist 'T'.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LCustomer.Items.Add(DR.Item("kode_customer"))
                Lv.SubItems.Add(DR.Item("nama"))
                Lv.SubItems.Add(DR.Item("HP"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then TxtNamaCust.Focus()
        ' Chr(39) is the apostrophe, and it is swallowed so typed codes never hold a quote.
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' Skips the check while the list has focus; picking from the list calls this handler
        ' itself.
        If LCustomer.Focused = True Then Exit Sub
        OpenConn()

        Dim customer_umum As String = "" ''maaf supaya cepat dibuat diluar data reader ..
        ' The general customer account is read first and used only for a blacklisted hit. It stays
        ' "" when interfacing has no row.
        Using DR_interfacing As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & KodePerusahaan & "'", False)
            If DR_interfacing.Read = True Then
                customer_umum = DR_interfacing("customer_umum")
            End If
        End Using

        SQL = "select * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read = True Then
                TxtKdCust.Text = DR.Item("kode_customer")
                TxtNamaCust.Text = DR.Item("nama")
                TxtHP.Text = DR.Item("hp")
                ' A null or empty receivable account falls back to KCustomerUmum.
                If General_Class.CekNULL(DR.Item("kode_account_piutang")) = "" Then
                    TxtAcc.Text = KCustomerUmum
                Else
                    TxtAcc.Text = DR.Item("kode_account_piutang")
                End If
                ' Selects the category item equal to kode_kategori, and leaves the selection
                ' unchanged when none matches.
                For N As Integer = 0 To CmbKCust.Items.Count - 1
                    If CmbKCust.Items(N) = DR.Item("kode_kategori") Then
                        CmbKCust.SelectedIndex = N
                        Exit For
                    End If
                Next
                ' A blacklisted hit clears the code and name but keeps the loaded phone and
                ' category.
                If General_Class.CekNULL(DR.Item("blacklist")) = "Y" Then
                    LCustomer.Visible = False
                    MessageBox.Show("Customer ini di blacklist . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtKdCust.Text = ""
                    TxtNamaCust.Text = ""
                    TxtAcc.Text = customer_umum
                    TxtNamaCust.Focus()
                End If
            Else
                ' When the code is not found, TxtAcc keeps its previous value.
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.SelectedIndex = -1
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtHP.Text = ""
            End If
            LCustomer.Visible = False

        End Using
        CloseConn()
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        Dim kd As String = LCustomer.FocusedItem.Text
        TxtKdCust.Text = kd
        LCustomer.Visible = False
        ' Calls the Leave handler directly so a picked row loads the same fields as a typed code.
        TxtKdCust_Leave(LCustomer, e)
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter takes the same path as a double-click.
            LCustomer_DoubleClick(LCustomer, e)
        End If
    End Sub

    Private Sub LCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LCustomer.KeyPress
        ' In WinForms, KeyDown fires before KeyPress, so the row is loaded before focus moves to
        ' the technician box.
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
    End Sub

End Class
