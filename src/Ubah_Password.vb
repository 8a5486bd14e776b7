Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Lets the signed-in user change their password using three boxes for the current password, the
''' new one and a confirmation. Pressing Enter moves focus from box to box and then to the save
''' button. On save, the input is checked on the form first. The current password is then verified
''' by selecting a users row whose pass equals the server's MD5 hash of it. Only when that row
''' exists is pass updated for the same KodePerusahaan and UserID.
''' </summary>
Public Class Ubah_Password

    ''' <summary>
    ''' Clears all three boxes each time the form loads, so nothing from an earlier entry remains.
    ''' </summary>
    Private Sub Ubah_Password_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtP1.Text = ""
        TxtP2.Text = ""
        TxtP3.Text = ""
        TxtP1.Focus()
    End Sub

    ''' <summary>
    ''' Chr(13) is Enter, which chains focus from TxtP1 to TxtP2 to TxtP3 to BtnSimpan.
    ''' </summary>
    Private Sub TxtP1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtP1.KeyPress
        If e.KeyChar = Chr(13) Then TxtP2.Focus()

    End Sub

    Private Sub TxtP2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtP2.KeyPress
        If e.KeyChar = Chr(13) Then TxtP3.Focus()
    End Sub

    Private Sub TxtP3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtP3.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim pswlama, pswbaru As String
        ' Doubling single quotes keeps a quote in the password from ending the SQL string literal,
        ' so ab'c becomes ab''c; the checks below compare the raw text instead.
        pswlama = TxtP1.Text.Replace("'", "''")
        pswbaru = TxtP2.Text.Replace("'", "''")
        ' Checks run in order and stop at the first failure: empty current, empty new,
        ' confirmation mismatch, then new equal to current.
        If TxtP1.Text = "" Then
            MessageBox.Show("Password saat ini harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtP1.Focus()
            Exit Sub
        End If
        If TxtP2.Text = "" Then
            MessageBox.Show("Password baru harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtP2.Focus()
            Exit Sub
        End If
        If TxtP2.Text <> TxtP3.Text Then
            MessageBox.Show("Konfirmasi password tidak sama . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtP3.Text = ""
            TxtP3.Focus()
            Exit Sub
        End If
        If TxtP2.Text = TxtP1.Text Then
            MessageBox.Show("Password baru tidak boleh sama dengan password saat ini . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtP2.Focus()
            Exit Sub
        End If

        OpenConn()
        SQL = "select userid from users "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & UserID & "' and pass = hashbytes('MD5', '" & pswlama & "')"
        Using DR As SqlDataReader = Open(SQL, False)
            ' No row means the current password did not match, so the reader and connection are
            ' closed before returning and the update never runs.
            If Not DR.Read() Then
                DR.Close()
                CloseConn()
                MessageBox.Show("Password saat ini salah . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtP1.Text = ""
                TxtP1.Focus()
                Exit Sub
            End If
        End Using
        SQL = "update users set pass = hashbytes('MD5', '" & pswbaru & "') "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & UserID & "'"
        ' The update goes through the same Open helper, and the returned reader is only disposed.
        Using DR As SqlDataReader = Open(SQL, False)

        End Using
        CloseConn()
        MessageBox.Show("Password berhasil diubah.", Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
        TxtP1.Text = ""
        TxtP2.Text = ""
        TxtP3.Text = ""
        Me.Close()
    End Sub

End Class
