Imports System.Data.SqlClient

Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then TxtNamaCust.Focus()
        ' Enter moves on to the name, and an apostrophe is replaced by Chr(0) so it is not typed
        ' into the box.
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' For an existing customer (RBOld) the code is looked up and the name, HP, receivable account
    ''' and category are filled from it.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        ' Together with the next line this lets only RBOld continue.
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' While the suggestion list has focus the lookup waits; LCustomer_DoubleClick sets the
        ' code and calls this method again.
        If LCustomer.Focused = True Then Exit Sub
        OpenConn()

        Dim customer_umum As String = ""
        ' customer_umum is read only for the blacklisted case below; an empty receivable account
        ' falls back to KCustomerUmum instead.
        Using DR_interfacing As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & KodePerusahaan & "'", False)
            If DR_interfacing.Read = True Then customer_umum = DR_interfacing("customer_umum")
        End Using

        SQL = "select * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read = True Then
                TxtKdCust.Text = DR.Item("kode_customer")
                TxtNamaCust.Text = DR.Item("nama")
                TxtHP.Text = DR.Item("hp")
                If General_Class.CekNULL(DR.Item("kode_account_piutang")) = "" Then
                    TxtAcc.Text = KCustomerUmum
                Else
                    TxtAcc.Text = DR.Item("kode_account_piutang")
                End If
                ' If no category matches, the previous selection is kept.
                For N As Integer = 0 To CmbKCust.Items.Count - 1
                    If CmbKCust.Items(N) = DR.Item("kode_kategori") Then
                        CmbKCust.SelectedIndex = N
                        Exit For
                    End If
                Next
                ' A blacklisted customer's code and name are cleared and the account set to
                ' customer_umum, while the HP and category already filled stay.
                If General_Class.CekNULL(DR.Item("blacklist")) = "Y" Then
                    LCustomer.Visible = False
                    MessageBox.Show("Customer ini di blacklist . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtKdCust.Text = ""
                    TxtNamaCust.Text = ""
                    TxtAcc.Text = customer_umum
                    TxtNamaCust.Focus()
                End If
            Else
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.SelectedIndex = -1
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtHP.Text = ""
            End If
            ' Setting TxtNamaCust.Text above raises TextChanged, which shows and refills the list;
            ' hiding it here after the fills undoes that.
            LCustomer.Visible = False
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then TxtHP.Focus()
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        ' An all-blank name is emptied and the list hidden, then the code is checked again with
        ' whatever TxtKdCust holds.
        If TxtNamaCust.Text.Trim.Length = 0 Then TxtNamaCust.Text = "" : LCustomer.Visible = False
        TxtKdCust_Leave(TxtNamaCust, e)
    End Sub

    ''' <summary>
    ''' For an existing customer, lists up to 30 customers whose name starts with the typed text.
    ''' </summary>
    Private Sub TxtNamaCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        If TxtNamaCust.Text.Trim.Length = 0 Then LCustomer.Visible = False : Exit Sub
        LCustomer.Visible = True
        OpenConn()
        LCustomer.Items.Clear()
        ' Runs on every change of the name; only customers with blacklist 'T' are listed, in name
        ' order.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' The item text is the customer code, which LCustomer_DoubleClick copies into
                ' TxtKdCust; the sub-items are name and HP.
                Lv = LCustomer.Items.Add(DR.Item("kode_customer"))
                Lv.SubItems.Add(DR.Item("nama"))
                Lv.SubItems.Add(DR.Item("HP"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        TxtKdCust.Text = LCustomer.FocusedItem.Text
        LCustomer.Visible = False
        TxtKdCust_Leave(LCustomer, e)
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        ' Enter raises KeyDown before KeyPress, so the customer is picked here before
        ' LCustomer_KeyPress moves focus to CmbTeknisi.
        If e.KeyCode = Keys.Enter Then LCustomer_DoubleClick(LCustomer, e)
    End Sub

    Private Sub LCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LCustomer.KeyPress
        If e.KeyChar = Chr(13) Then CmbTeknisi.Focus()
    End Sub

    ''' <summary>
    ''' Moves the watch back into the entry fields (columns as ASK writes them) and takes it off
    ''' the list, so ASK can add it again.
    ''' </summary>
    Private Sub LvJam_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvJam.DoubleClick
        If LvJam.Items.Count = 0 Then Exit Sub

        For i As Integer = 0 To CmbJenis.Items.Count - 1
            If CmbJenis.Items(i).ToString.ToUpper = LvJam.FocusedItem.Text.ToUpper Then
                CmbJenis.SelectedIndex = i : Exit For
            End If
        Next

        ' msg1 gets "0" for each non-matching brand and "1" on the match; with no "1", e.g. "000"
        ' for three brands, index 0 is selected and the brand goes to TxtMerkLain.
        Dim msg1 As String = ""
        For i As Integer = 0 To CmbMerk.Items.Count - 1
            If CmbMerk.Items(i).ToString.ToUpper = LvJam.FocusedItem.SubItems(1).Text.ToUpper Then
                CmbMerk.SelectedIndex = i : msg1 = msg1 & "1" : Exit For
            Else
                msg1 = msg1 & "0"
            End If
        Next
        If InStr(msg1, "1", CompareMethod.Text) = 0 Then
            CmbMerk.SelectedIndex = 0 : TxtMerkLain.Text = LvJam.FocusedItem.SubItems(1).Text.ToUpper
        End If

        ' Sub-items 2 to 7 are code, dial colour, strap type, strap colour, condition and request,
        ' each uppercased.
        TxtKdBarang.Text = LvJam.FocusedItem.SubItems(2).Text.ToUpper
        TxtWarnaDial.Text = LvJam.FocusedItem.SubItems(3).Text.ToUpper
        For i As Integer = 0 To CmbJenisTali.Items.Count - 1
            If CmbJenisTali.Items(i).ToString.ToUpper = LvJam.FocusedItem.SubItems(4).Text.ToUpper Then
                CmbJenisTali.SelectedIndex = i : Exit For
            End If
        Next
        TxtWarnaTali.Text = LvJam.FocusedItem.SubItems(5).Text.ToUpper
        TxtKondisi.Text = LvJam.FocusedItem.SubItems(6).Text.ToUpper
        TxtPermintaan.Text = LvJam.FocusedItem.SubItems(7).Text.ToUpper

        ' Removing the item lets ASK add the edited watch back without a duplicate.
        LvJam.FocusedItem.Remove()
        CmbJenis.Focus()
    End Sub
End Class
