' Runs a customer and watch entry form. Double-clicking a row in LvJam copies its columns back
' into the edit fields and removes the row, so the entry can be edited and re-added. For an
' existing customer (RBOld checked), typing a name fills LCustomer with matching customers.
' Picking one writes its code to TxtKdCust and runs the same lookup used when leaving that box,
' which loads name, HP, account and category and rejects blacklisted customers. Choosing a payment
' group reloads the payment methods the current user may use, and the chosen method's charge
' percent is applied to the amount in TxtCBJlh. Each database step calls OpenConn, reads through
' Open and then calls CloseConn.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_AAAA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The row's columns are read in a fixed order: item text for CmbJenis, then sub-items 1 to 7
    ''' for merk, kode barang, dial colour, tali type, tali colour, kondisi and permintaan. Combo
    ''' matches ignore case, and a combo with no match keeps its previous selection.
    ''' </summary>
    Private Sub LvJam_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvJam.DoubleClick
        Dim I, J, K As Integer
        If LvJam.Items.Count = 0 Then Exit Sub

        For I = 0 To CmbJenis.Items.Count - 1
            If CmbJenis.Items(I).ToString.ToUpper = LvJam.FocusedItem.Text.ToUpper Then
                CmbJenis.SelectedIndex = I
                Exit For
            End If
        Next

        ' Jumlah gets one character per merk compared: "0" for each miss and a final "1" on a hit.
        ' For example, "001" means the third item matched.
        Dim Jumlah As String = ""

        For J = 0 To CmbMerk.Items.Count - 1
            If CmbMerk.Items(J).ToString.ToUpper = LvJam.FocusedItem.SubItems(1).Text.ToUpper Then
                CmbMerk.SelectedIndex = J
                Jumlah = Jumlah + "1"
                Exit For
            Else
                Jumlah = Jumlah + "0"
            End If
        Next

        ' No "1" means the merk is not in CmbMerk, so the first item is selected and the text goes
        ' to TxtMerkLain instead.
        If InStr(Jumlah, "1", CompareMethod.Text) = 0 Then
            CmbMerk.SelectedIndex = 0
            TxtMerkLain.Text = LvJam.FocusedItem.SubItems(1).Text.ToUpper
        End If

        TxtKdBarang.Text = LvJam.FocusedItem.SubItems(2).Text.ToUpper
        TxtWarnaDial.Text = LvJam.FocusedItem.SubItems(3).Text.ToUpper

        For K = 0 To CmbJenisTali.Items.Count - 1
            If CmbJenisTali.Items(K).ToString.ToUpper = LvJam.FocusedItem.SubItems(4).Text.ToUpper Then
                CmbJenisTali.SelectedIndex = K
                Exit For
            End If
        Next

        TxtWarnaTali.Text = LvJam.FocusedItem.SubItems(5).Text.ToUpper
        TxtKondisi.Text = LvJam.FocusedItem.SubItems(6).Text.ToUpper
        TxtPermintaan.Text = LvJam.FocusedItem.SubItems(7).Text.ToUpper

        ' After this the entry exists only in the edit fields until it is added to the list again.
        LvJam.FocusedItem.Remove()

        CmbJenis.Focus()

    End Sub

#Region "TxtNamaCust"

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown

        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If

    End Sub


    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress

        If e.KeyChar = Chr(13) Then TxtHP.Focus()
        ' Apostrophes are dropped as they are typed.
        If e.KeyChar = "'" Then e.KeyChar = Chr(Keys.None)

    End Sub

    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave

        ' Lookup runs only when RBOld is checked; with RBNew checked or neither radio checked,
        ' nothing happens.
        If RBNew.Checked = False And RBOld.Checked = False Then
            Exit Sub
        End If

        If RBNew.Checked = True Then Exit Sub

        If TxtNamaCust.Text.Trim.Length = 0 Then
            TxtNamaCust.Text = ""
            LCustomer.Visible = False
        End If

        ' Reuses the code lookup, which validates whatever is in TxtKdCust and exits at once if it
        ' is empty.
        TxtKdCust_Leave(TxtNamaCust, e)

    End Sub

    Private Sub TxtNamaCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged

        If RBNew.Checked = False And RBOld.Checked = False Then
            Exit Sub
        End If

        If RBNew.Checked = True Then Exit Sub

        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        Else
            LCustomer.Visible = True
        End If

        OpenConn()

        LCustomer.Items.Clear()

        ' Prefix search using LIKE 'text%' with quotes doubled. It returns only rows with
        ' blacklist = 'T', ordered by nama and capped at 30.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"

        Using Rs As SqlDataReader = Open(SQL, False)
            While Rs.Read
                ' Columns are code, nama and HP; LCustomer_DoubleClick takes the code from the
                ' item text.
                Lv = LCustomer.Items.Add(Rs.Item("kode_customer"))
                Lv.SubItems.Add(Rs.Item("nama"))
                Lv.SubItems.Add(Rs.Item("HP"))
            End While
        End Using

        CloseConn()

    End Sub

#End Region


#Region "TxtKdCust"

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress

        If e.KeyChar = Chr(13) Then TxtNamaCust.Focus()
        If e.KeyChar = "'" Then e.KeyChar = Chr(Keys.None)

    End Sub

    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave

        If RBNew.Checked = False And RBOld.Checked = False Then
            Exit Sub
        End If

        If RBNew.Checked = True Then Exit Sub

        If TxtKdCust.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        ' While LCustomer has focus the user is still choosing, so the lookup waits until
        ' LCustomer_DoubleClick calls this handler.
        If LCustomer.Focused = True Then Exit Sub

        OpenConn()

        Dim KCustUmum As String = ""

        ' customer_umum from interfacing is the account written back to TxtAcc when a blacklisted
        ' customer is rejected.
        Using Rs As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "'", False)
            If Rs.Read = True Then
                KCustUmum = Rs.Item("customer_umum")
            End If
        End Using

        SQL = "select * from customers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"

        Using Rs As SqlDataReader = Open(SQL, False)

            If Rs.Read = True Then
                TxtKdCust.Text = Rs.Item("kode_customer")
                TxtNamaCust.Text = Rs.Item("nama")
                TxtHP.Text = Rs.Item("hp")
                ' An empty result from CekNULL means the customer has no receivable account, so
                ' TxtAcc gets KCustomerUmum.
                If General_Class.CekNULL(Rs.Item("kode_account_piutang")) = "" Then
                    TxtAcc.Text = KCustomerUmum
                Else
                    TxtAcc.Text = Rs.Item("kode_account_piutang")
                End If

                For i As Integer = 0 To CmbKCust.Items.Count - 1
                    If CmbKCust.Items(i) = Rs.Item("kode_kategori") Then
                        CmbKCust.SelectedIndex = i
                        Exit For
                    End If
                Next

                ' A blacklisted customer can still reach this point, because a code typed straight
                ' into TxtKdCust skips the search filter.
                If General_Class.CekNULL(Rs.Item("blacklist")) = "Y" Then
                    LCustomer.Visible = False
                    MessageBox.Show("Customer ini di blacklist . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKdCust.Text = ""
                    TxtNamaCust.Text = ""
                    TxtAcc.Text = KCustUmum
                    TxtNamaCust.Focus()
                End If

            Else
                ' An unknown code clears code, name, HP and category; TxtAcc keeps its value.
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbKCust.SelectedIndex = -1
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtHP.Text = ""
            End If

            LCustomer.Visible = False

        End Using

        CloseConn()

    End Sub

#End Region

#Region "LCustomer"

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick

        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        Dim K As String = LCustomer.FocusedItem.Text
        TxtKdCust.Text = K
        LCustomer.Visible = False

        ' Runs the full lookup and fill for the chosen code.
        TxtKdCust_Leave(LCustomer, e)

    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter on the list behaves like a double-click on the focused item.
            LCustomer_DoubleClick(LCustomer, e)
        End If

    End Sub

    Private Sub LCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LCustomer.KeyPress
        ' KeyDown fires before KeyPress, so on Enter the lookup runs before focus moves to
        ' CmbTeknisi.
        If e.KeyChar = Chr(13) Then CmbTeknisi.Focus()
    End Sub

#End Region

    Private Sub TxtTDP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTDP.TextChanged
        ' Any change to TxtTDP recalculates the totals.
        HitungAll()
    End Sub

    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged

        OpenConn()

        CmbCB.Items.Clear()

        ' The join limits the list to methods assigned to UserID within the selected group.
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.userid = '" & Replace(UserID, "'", "''") & "' and "
        SQL = SQL & "a.kode_group = '" & Replace(CmbGCB.Text, "'", "''") & "' "
        SQL = SQL & "order by a.cara_bayar"

        Using rs As SqlDataReader = Open(SQL, False)
            While rs.Read
                ' Items read "cara_bayar | kode_account | charge", with the charge formatted N2.
                ' The two charge handlers below split on "|" and treat index 2 as the charge
                ' percent.
                CmbCB.Items.Add(rs.Item("cara_bayar") & " | " & rs.Item("kode_account") & " | " & Format(rs.Item("charge"), "N2"))
            End While
        End Using

        CmbCB.SelectedItem = -1
        TxtCharge.Text = 0

        CloseConn()

    End Sub

    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged

        If CmbCB.Text.Trim.Length = 0 Then Exit Sub

        ' Setting TxtCBJlh also raises TxtCBJlh_TextChanged, which computes the same charge.
        TxtCBJlh.Text = ChangeDotToNothing(TxtTDP.Text) - ChangeDotToNothing(TxtTotal.Text)

        TxtCharge.Text = 0
        xSplit = CmbCB.Text.Split("|")
        ' Charge is percent × amount / 100, rounded to 2 decimals. For example, a 2.5 percent
        ' charge on an amount of 50000 gives 1250.
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)

    End Sub

    Private Sub TxtCBJlh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged

        If CmbCB.Text.Trim.Length = 0 Then Exit Sub

        xSplit = CmbCB.Text.Split("|")
        ' Same formula as in CmbCB_SelectedIndexChanged, so editing the amount by hand keeps the
        ' charge in step.
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)

    End Sub

End Class
