' Lets an operator pick a user of the current company and choose which reports (from
' master_menu_laporan) that user may open, storing the choices in usersmenu_laporan. Kosong loads
' the user list and the full report list. Selecting a user ticks the reports already stored for
' that user. Saving replaces that user's rows inside one transaction. Every query is built as
' text, scoped by KodePerusahaan, with quotes doubled by SqlText.
Imports System.Data.SqlClient
Public Class Users_Menu_Mobile
    ''' <summary>
    ''' Holds the row just added while loading, so its description subitem can be attached to it.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Resets the form by refilling the user combo and the report list from the database;
    ''' rebuilding the list also drops every check mark.
    ''' </summary>
    Private Sub Kosong()
        LFitur.Columns(0).Width = 185
        LFitur.Columns(1).Width = 655
        Call OpenConn()
        CmbUserID.Items.Clear()
        Using rs = Open("Select userid from users where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by userid", False)
            While rs.Read
                CmbUserID.Items.Add(rs!userid)
            End While
        End Using
        LFitur.Items.Clear()
        Using rd = Open("select laporan,keterangan from master_menu_laporan where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by laporan", False)
            while rd.Read
                Lv = LFitur.Items.Add(rd!laporan)
                Lv.SubItems.Add(rd!keterangan)
            end while
        End Using
        Call CloseConn()
    End Sub

    Private Sub Auth_Center_Features_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbUserID.Focus()
    End Sub

    Private Sub CmbUserID_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUserID.KeyPress
        If e.KeyChar = Chr(13) Then
            LFitur.Focus()
        End If
    End Sub

    Private Sub LFitur_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles LFitur.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub CmbUserID_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CmbUserID.SelectedIndexChanged
        ' With no reports listed there is nothing to tick.
        If LFitur.Items.Count = 0 Then Exit Sub
        ' Clears the previous user's ticks first, so only this user's stored reports end up
        ' checked.
        For i = 0 To LFitur.Items.Count - 1
            LFitur.Items.Item(i).Checked = False
        Next
        Call OpenConn()
        SQL = "select laporan from usersmenu_laporan where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and userid = '" & SqlText(CmbUserID.Text) & "' "
        SQL = SQL & "order by laporan"
        Using rs = Open(SQL, False)
            While rs.Read
                For Baris = 0 To LFitur.Items.Count - 1
                    ' The match ignores case and surrounding spaces, so a stored " rpt1" ticks the
                    ' item "RPT1"; each stored row is compared against every list item.
                    If rs!laporan.ToString.Trim.ToUpper = LFitur.Items(Baris).Text.Trim.ToUpper Then LFitur.Items(Baris).Checked = True
                Next
            End While
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(sender As System.Object, e As System.EventArgs) Handles BtnSimpan.Click
        If CmbUserID.SelectedIndex = -1 Then
            MessageBox.Show("User ID harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbUserID.Focus()
            Exit Sub
        End If
        Dim JwbSimpan As String
        JwbSimpan = MessageBox.Show("Anda yakin akan simpan . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Only an explicit No stops the save.
        If JwbSimpan = vbNo Then
            Exit Sub
        End If

        Try
            Call OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction()
            ' Removing all of this user's rows first makes the inserts below the complete set, so
            ' reports left unchecked are dropped.
            ExecuteTrans("Delete From usersmenu_laporan where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and userid = '" & SqlText(CmbUserID.Text) & "'", False, -1, "")
            For Baris = 0 To LFitur.Items.Count - 1
                If LFitur.Items(Baris).Checked = True Then
                    SQL = "Insert Into usersmenu_laporan (kode_perusahaan,userid,laporan) "
                    SQL = SQL & "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(CmbUserID.Text) & "','" & SqlText(LFitur.Items(Baris).Text) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next
            ' Commit is reached only after every insert succeeds; the catch path never commits.
            Cmd.Transaction.Commit()
            Call CloseTrans()
            ' Reloading clears the combo, so the next user must be chosen again.
            Call Kosong()
            CmbUserID.Focus()
        Catch ex As Exception
            Call CloseTrans()
            Call WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ChkAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkAll.CheckedChanged
        ' Gives every item the same state as ChkAll, in either direction.
        For Baris = 0 To LFitur.Items.Count - 1
            If ChkAll.Checked = True Then
                LFitur.Items.Item(Baris).Checked = True
            Else
                LFitur.Items.Item(Baris).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Doubles each single quote, e.g. O'Neil becomes O''Neil, so the value stays inside its quoted
    ''' SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal Nilai As String) As String
        Return Replace(Nilai, "'", "''")
    End Function
End Class
