''' <summary>
''' Searches the current company's journal vouchers and lists them in L1 with their summed debit,
''' then lists the account lines of a voucher in L2 when its row is clicked. The load handler sets
''' the column widths and the filter and sort choices, and each check box enables or disables its
''' own inputs. BtnTampil_Click checks the filters and builds one grouped query with a date range, a
''' column LIKE condition, or both. When UserLevel is "3", a second query per voucher decides
''' whether that row is shown. Double-clicking a row opens that voucher in Jurnal_New.
''' </summary>
Public Class Display_Jurnal
    ''' <summary>
    ''' SQL is shared by every handler that builds a query, and each one overwrites it before use.
    ''' </summary>
    Dim SQL As String : Dim Baru, Lama As String

    Private Sub Display_Jurnal_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Columns are set by index, so L1 must already have at least five columns; otherwise
        ' Columns(4) throws.
        L1.Columns(0).Width = 120
        L1.Columns(1).Width = 140
        L1.Columns(2).Width = 350
        L1.Columns(3).Width = 120
        L1.Columns(4).Width = 100
        L1.View = View.Details

        L2.Columns(0).Width = 70
        L2.Columns(1).Width = 250
        L2.Columns(2).Width = 290
        L2.Columns(3).Width = 110
        L2.Columns(4).Width = 110
        L2.View = View.Details

        ' Both boxes start unchecked so that setting ChkTgl to True at the end raises
        ' CheckedChanged, and its handler then enables the date pickers.
        ChkTgl.Checked = False : ChkParam.Checked = False

        Tgl1.Value = Now.Date() : Tgl1.Enabled = False
        Tgl2.Value = Now.Date() : Tgl2.Enabled = False

        CmbKolom.Items.Clear() : CmbKolom.SelectedIndex = -1 : CmbKolom.Text = "" : CmbKolom.Enabled = False
        ' These texts are appended after "a." in the WHERE clause, so each must be a column of the
        ' Jurnal table.
        CmbKolom.Items.Add("Kode_Voucher") : CmbKolom.Items.Add("Keterangan") : CmbKolom.Items.Add("Ref_No") : CmbKolom.Items.Add("UserID")
        TxtValue.Text = "" : TxtValue.Enabled = False

        CmbUrut.Items.Clear() : CmbUrut.Text = ""
        ' The selected text becomes the ORDER BY column after "a.", so each entry must be a column
        ' in the grouped select.
        CmbUrut.Items.Add("Kode_Voucher") : CmbUrut.Items.Add("Tanggal")
        CmbUrut.Items.Add("Keterangan") : CmbUrut.Items.Add("UserID") : CmbUrut.SelectedIndex = 0

        CmbUrut1.Items.Clear() : CmbUrut1.Text = ""
        CmbUrut1.Items.Add("ASC") : CmbUrut1.Items.Add("DESC") : CmbUrut1.SelectedIndex = 0

        ' This runs ChkTgl_CheckedChanged, which enables Tgl1 and Tgl2 and focuses Tgl1.
        ChkTgl.Checked = True
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub ChkTgl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked Then
            Tgl1.Enabled = True : Tgl2.Enabled = True : Tgl1.Focus()
        Else
            Tgl1.Enabled = False : Tgl2.Enabled = False
        End If
    End Sub

    Private Sub ChkParam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkParam.CheckedChanged
        If ChkParam.Checked Then
            CmbKolom.Enabled = True : TxtValue.Enabled = True : CmbKolom.Focus()
        Else
            ' Clearing the column here means that checking the box again starts with no column
            ' chosen, so the validation in BtnTampil_Click asks for a new one.
            CmbKolom.SelectedIndex = -1 : TxtValue.Text = ""
            CmbKolom.Enabled = False : TxtValue.Enabled = False
        End If
    End Sub

    Private Sub BtnTampil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTampil.Click
        Dim RsTmp1, RsTmp2 As Data.DataSet : Dim A0, A1 As ListViewItem : Dim x As Integer

        ' At least one filter must be on before any query runs.
        If Not ChkTgl.Checked And Not ChkParam.Checked Then MessageBox.Show("Pilihan filter harus diisi salah satu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information) : ChkTgl.Focus() : Exit Sub
        If ChkTgl.Checked Then
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Tanggal mulai tidak boleh lebih dari tanggal selesai . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information) : Tgl1.Focus() : Exit Sub
            End If
        End If
        If ChkParam.Checked Then
            If CmbKolom.SelectedIndex = -1 Then
                MessageBox.Show("Parameter filter harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information) : CmbKolom.Focus() : Exit Sub
            ElseIf TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value filter harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information) : TxtValue.Focus() : Exit Sub
            End If
        End If

        ' The base query already ends with the company condition, so each later condition is
        ' joined with AND. Jumlah is the sum of Debit over the voucher's detail lines.
        SQL = "Select a.kode_voucher,a.Tanggal," : SQL += "a.Keterangan,a.userid,sum(b.Debit) As Jumlah " : SQL += "From Jurnal as a inner join detail_jurnal as b " : SQL += "on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher " : SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' "
        If ChkTgl.Checked Then
            ' This tests whether the text ends in "WHERE ". The base query ends in "' ", so AND is
            ' always added here and in the parameter step below.
            If Microsoft.VisualBasic.Right(UCase(SQL), 6) <> "WHERE " Then SQL += "AND "
            ' The start date is taken from midnight and the end date to 23:59:59. Picking the same
            ' day in both pickers therefore covers that whole day.
            SQL += "a.Tanggal between '" & Format(Me.Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Me.Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        End If
        If ChkParam.Checked Then
            If Microsoft.VisualBasic.Right(UCase(SQL), 6) <> "WHERE " Then SQL += "AND "
            ' Single quotes are doubled so the value stays inside the literal. The % on both sides
            ' matches the value anywhere in the column.
            SQL += "a." & Me.CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        End If
        SQL += "Group by a.kode_voucher,a.Tanggal,a.Keterangan,a.userid "
        SQL += "Order by a." & Me.CmbUrut.Text & " " & Me.CmbUrut1.Text

        ' L2 is cleared as well, so the lines of the previously clicked voucher do not stay beside
        ' the new list. OpenConn runs before Binding, and CloseConn runs once all rows are added.
        L1.Items.Clear() : L2.Items.Clear() : OpenConn() : RsTmp1 = Binding(SQL, False)
        With RsTmp1.Tables("MyTable")
            If .Rows.Count <> 0 Then
                For x = 0 To .Rows.Count - 1
                    ' For level "3", each voucher is shown only if at least one of its detail
                    ' accounts is linked to UserID in users_accounts. Twenty vouchers cost twenty
                    ' extra queries.
                    If UserLevel = "3" Then
                        SQL = "Select b.kode_account " : SQL += "from detail_jurnal as a inner join users_accounts as b on a.kode_perusahaan = b.kode_perusahaan and " : SQL += "a.kode_account = b.kode_account " : SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_voucher = '" & Convert.ToString(.Rows(x)("kode_voucher")).Replace("'", "''") & "' and " : SQL += "b.userid = '" & Convert.ToString(UserID).Replace("'", "''") & "'"
                        RsTmp2 = Binding(SQL, False)
                        ' Using disposes each per-row DataSet once its row count has been checked.
                        Using RsTmp2
                            If RsTmp2.Tables("MyTable").Rows.Count <> 0 Then
                                ' Column order is voucher, date as dd-MMM-yyyy, description,
                                ' amount as N2 and user. The other branch uses the same order.
                                A0 = L1.Items.Add(.Rows(x)("Kode_Voucher"))
                                A0.SubItems.Add(Format(.Rows(x)("Tanggal"), "dd-MMM-yyyy"))
                                A0.SubItems.Add(.Rows(x)("Keterangan"))
                                A0.SubItems.Add(Format(.Rows(x)("Jumlah"), "N2"))
                                A0.SubItems.Add(.Rows(x)("Userid"))
                            End If
                        End Using
                    Else
                        A1 = L1.Items.Add(.Rows(x)("Kode_Voucher"))
                        A1.SubItems.Add(Format(.Rows(x)("Tanggal"), "dd-MMM-yyyy"))
                        A1.SubItems.Add(.Rows(x)("Keterangan"))
                        A1.SubItems.Add(Format(.Rows(x)("Jumlah"), "N2"))
                        A1.SubItems.Add(.Rows(x)("Userid"))
                    End If
                Next
            End If
        End With
        CloseConn()
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves focus from Tgl1 to Tgl2 and then to BtnTampil, so the dates can be entered
        ' from the keyboard.
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then Me.BtnTampil.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the search directly, passing the text box as sender.
        If e.KeyChar = Chr(13) Then Call BtnTampil_Click(TxtValue, e)
    End Sub

    Private Sub L1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.Click
        If L1.Items.Count = 0 Then Exit Sub
        Dim RsTmp1 As Data.DataSet : Dim A0 As ListViewItem : Dim x As Integer
        ' The clicked row's text is used as the voucher code, and the detail lines are sorted by
        ' nomor.
        SQL = "Select * from VW_Detail_Account_Jurnal " & "where kode_perusahaan = '" & KodePerusahaan & "' and " & "kode_voucher = '" & L1.FocusedItem.Text.Replace("'", "''") & "' order by nomor" : OpenConn() : L2.Items.Clear() : RsTmp1 = Binding(SQL, False)
        With RsTmp1.Tables("MyTable")
            If .Rows.Count <> 0 Then
                For x = 0 To .Rows.Count - 1
                    ' The first three and last three characters are joined with a dot, for example
                    ' "110001" becomes "110.001".
                    A0 = L2.Items.Add(Microsoft.VisualBasic.Left(.Rows(x)("Kode_account"), 3) & "." & Microsoft.VisualBasic.Right(.Rows(x)("Kode_Account"), 3))
                    A0.SubItems.Add(.Rows(x)("Perkiraan"))
                    A0.SubItems.Add(.Rows(x)("Keterangan"))
                    A0.SubItems.Add(Format(.Rows(x)("Debit"), "N2"))
                    A0.SubItems.Add(Format(.Rows(x)("Kredit"), "N2"))
                Next
            End If
        End With
        CloseConn()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        ' The form is shown before its field is filled. TxtKodeVoucher_Leave is then called with
        ' Nothing arguments, so its leave logic runs as if the user had left the field.
        With Jurnal_New : .MdiParent = Dynamic_Menu : .Show()
            .TxtKodeVoucher.Text = L1.FocusedItem.Text
            .TxtKodeVoucher_Leave(Nothing, Nothing)
        End With
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub ComboBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then ChkTgl.Focus()
    End Sub
End Class
