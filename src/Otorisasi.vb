Imports System.Data.SqlClient

''' <summary>
''' Approval by another user for a level 3 user: a user of the company who is not level 3 enters
''' his user ID and password. On success OtoID holds his user ID; the callers clear OtoID before
''' ShowDialog and refuse the action when it is still empty afterwards.
''' </summary>
Public Class Otorisasi

    Private Sub Otorisasi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Kosong()
    End Sub

    Private Sub Kosong()
        TxtUserID.Text = ""
        TxtPass.Text = ""
        TxtUserID.Focus()
    End Sub

    Private Sub TxtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUserID.KeyPress
        If e.KeyChar = Chr(13) Then TxtPass.Focus()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        If TxtUserID.Text.Trim.Length = 0 Then
            MessageBox.Show("User ID harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUserID.Focus()
            Exit Sub
        End If

        OpenConn()
        ' The password is hashed as a varchar, as Login_System compares it.
        SQL = "select userid from users where kode_perusahaan = @kode and userid = @userid and "
        SQL = SQL & "pass = hashbytes('MD5', @pass) and userlevel <> '3'"
        Using CmdOto As New SqlCommand(SQL, Cn)
            CmdOto.Parameters.Add("@kode", SqlDbType.VarChar, 50).Value = KodePerusahaan
            CmdOto.Parameters.Add("@userid", SqlDbType.VarChar, 50).Value = TxtUserID.Text.Trim
            CmdOto.Parameters.Add("@pass", SqlDbType.VarChar, 50).Value = TxtPass.Text
            Using DR As SqlDataReader = CmdOto.ExecuteReader
                If DR.Read Then OtoID = DR.Item("userid")
            End Using
        End Using
        CloseConn()

        If OtoID.Trim = "" Then
            MessageBox.Show("User ID/password tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPass.Text = ""
            TxtPass.Focus()
            Exit Sub
        End If
        Kosong()
        Me.Close()
    End Sub

    Private Sub BtnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBatal.Click
        OtoID = ""
        Kosong()
        Me.Close()
    End Sub
End Class
