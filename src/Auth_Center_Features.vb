' Lets an operator choose a user of the current company and tick which feature permissions, each a
' group name and auth name pair, that user holds, then saves that set. Kosong fills the user combo
' and the full feature list for KodePerusahaan, and every query here is filtered by that company
' code. Picking a user unticks every row, then re-ticks the rows found in auth_center for that
' user. Saving replaces all of the user's rows in one transaction and then calls Kosong again, so
' the form starts clean.
Imports System.Data.SqlClient
Public Class Auth_Center_Features
    Dim Lv As ListViewItem
    Private Sub Kosong()
        ' Column 0 shows group_name and column 1 shows auth_name, matching the two values added
        ' per row below.
        LFitur.Columns(0).Width = 200
        LFitur.Columns(1).Width = 370
        OpenConn()
        ' Both lists are cleared before they are refilled, so the reload after a save does not
        ' duplicate entries.
        CmbUserID.Items.Clear()
        Using R As SqlDataReader = Open("Select userid from users where kode_perusahaan = '" & KodePerusahaan & "' order by userid", False)
            Do While R.Read
                CmbUserID.Items.Add(R.Item("userid"))
            Loop
        End Using

        LFitur.Items.Clear()
        Using R As SqlDataReader = Open("select group_name,auth_name from auth_center_features where kode_perusahaan = '" & KodePerusahaan & "' order by group_name,auth_name", False)
            Do While R.Read
                ' Lv keeps the new row so auth_name lands in SubItems(1), the index the selection
                ' and save handlers read back.
                Lv = LFitur.Items.Add(R.Item("group_name"))
                Lv.SubItems.Add(R.Item("auth_name"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub Auth_Center_Features_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbUserID.Focus()
    End Sub

    Private Sub CmbUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUserID.KeyPress
        If e.KeyChar = Chr(13) Then
            LFitur.Focus()
        End If
    End Sub

    Private Sub LFitur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LFitur.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub CmbUserID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbUserID.SelectedIndexChanged
        ' With an empty catalogue there is nothing to tick, so the database is not queried.
        If LFitur.Items.Count = 0 Then Exit Sub
        For i As Integer = 0 To LFitur.Items.Count - 1
            LFitur.Items(i).Checked = False
        Next
        OpenConn()
        SQL = "select group_name,auth_name from auth_center where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & CmbUserID.Text.Replace("'", "''") & "' "
        SQL = SQL & "order by group_name,auth_name"
        Using R As SqlDataReader = Open(SQL, False)
            Do While R.Read
                ' Each permission row is compared against every list item, case-insensitively on
                ' trimmed text; for example "sales " matches "SALES", and duplicate list rows are
                ' all ticked.
                For i As Integer = 0 To LFitur.Items.Count - 1
                    If R.Item("group_name").ToString.Trim.ToUpper = LFitur.Items(i).Text.Trim.ToUpper And R.Item("auth_name").ToString.Trim.ToUpper = LFitur.Items(i).SubItems(1).Text.Trim.ToUpper Then
                        LFitur.Items(i).Checked = True
                    End If
                Next
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' SelectedIndex is -1 when nothing in the list is selected, so the save is refused.
        If CmbUserID.SelectedIndex = -1 Then
            MessageBox.Show("User ID harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbUserID.Focus()
            Exit Sub
        End If
        Dim S As String = MessageBox.Show("Anda yakin akan simpan . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Any answer other than No goes on to save.
        If S = DialogResult.No Then Exit Sub
        Try
            OpenConnTrans()
            ' The transaction is set on the shared Cmd, and Commit is reached only after the
            ' delete and every insert have run without an exception.
            Cmd.Transaction = Cn.BeginTransaction()

            ' Delete-then-insert makes the checked items the user's complete set; with nothing
            ' checked the user ends up with no rows.
            ExecuteTrans("Delete From Auth_Center where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & CmbUserID.Text.Replace("'", "''") & "'", False, -1, "")
            For i As Integer = 0 To LFitur.Items.Count - 1
                If LFitur.Items(i).Checked Then
                    SQL = "Insert Into Auth_Center (kode_perusahaan,userid,group_name,auth_name) "
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & CmbUserID.Text.Replace("'", "''") & "','" & LFitur.Items(i).Text.Replace("'", "''") & "','"
                    SQL = SQL & LFitur.Items(i).SubItems(1).Text.Replace("'", "''") & "')"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next

            Cmd.Transaction.Commit()
            CloseTrans()
            Call Kosong()
            CmbUserID.Focus()
        Catch ex As Exception
            ' On any exception Commit is skipped, the connection is closed, and the message is
            ' logged with the sender's text and shown.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        ' Ticking or unticking ChkAll overwrites every row, including ticks loaded for the
        ' selected user.
        For i As Integer = 0 To LFitur.Items.Count - 1
            If ChkAll.Checked Then
                LFitur.Items(i).Checked = True
            Else
                LFitur.Items(i).Checked = False
            End If
        Next
    End Sub
End Class
