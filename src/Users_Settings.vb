' Lets an operator view and save one user's settings for the current company: a project code, a
' stock owner code and three printer names. Loading fills both combo boxes from the proyek and
' stock_owner tables for KodePerusahaan and then shows the stored row for UserID. Leaving the user
' ID box reloads the row for whatever ID was typed. Pressing Enter moves focus through the fields
' in order up to the save button. Saving updates the existing row or inserts a new one, copies the
' values into the shared x variables and looks up the stock owner's kode_faktur, with each
' database step running between OpenConn and CloseConn.
Imports System.Data.SqlClient
Public Class Users_Settings

    ''' <summary>
    ''' Doubles every single quote so user text stays inside a quoted SQL literal; for example
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Puts focus back on the user ID box each time the form becomes active.
    ''' </summary>
    Private Sub Users_Settings_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TxtUserID.Focus()
    End Sub

    Private Sub Users_Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starts from the logged-in UserID and clears the printer fields before any stored values
        ' are read.
        TxtUserID.Text = UserID
        TxtPThermal.Text = ""
        TxtPGaransi.Text = ""
        TxtPLaporan.Text = ""

        Call OpenConn()

        ' Both lists are filled before the settings row is read, so the stored codes are assigned
        ' after the list items exist.
        CmbProyek.Items.Clear()
        Using dr As SqlDataReader = Open("Select kode_proyek From proyek where kode_perusahaan = '" & KodePerusahaan & "' order by kode_proyek", False)
            Do While dr.Read = True
                CmbProyek.Items.Add(dr.Item("kode_proyek"))
            Loop
        End Using

        CmbSO.Items.Clear()
        Using dr As SqlDataReader = Open("Select kode_stock_owner From stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner", False)
            Do While dr.Read = True
                CmbSO.Items.Add(dr.Item("kode_stock_owner"))
            Loop
        End Using

        ' Only the first matching row is used; if there is none, the combos keep only their lists
        ' and the printer fields stay blank.
        SQL = "Select * From Users_settings where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & SqlText(TxtUserID.Text) & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                CmbProyek.Text = General_Class.CekNULL(dr.Item("kode_proyek"))
                CmbSO.Text = General_Class.CekNULL(dr.Item("kode_stock_owner"))
                TxtPThermal.Text = General_Class.CekNULL(dr.Item("printer_thermal"))
                TxtPGaransi.Text = General_Class.CekNULL(dr.Item("printer_garansi"))
                TxtPLaporan.Text = General_Class.CekNULL(dr.Item("printer_laporan"))
            End If
        End Using

        Call CloseConn()
        TxtUserID.Focus()

    End Sub

    ''' <summary>
    ''' Chr(13) is the Enter key; this handler and the other KeyPress handlers pass focus along the
    ''' chain TxtUserID, CmbProyek, CmbSO, TxtPThermal, TxtPGaransi, TxtPLaporan, BtnSimpan.
    ''' </summary>
    Private Sub TxtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUserID.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbProyek.Focus()
        End If
    End Sub

    Private Sub CmbProyek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbProyek.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSO.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPThermal.Focus()
        End If
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click

        ' A SelectedIndex of -1 means no list item is chosen, so the save stops here and focus
        ' returns to that field.
        If CmbProyek.SelectedIndex = -1 Then
            MessageBox.Show("Kode proyek harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbProyek.Focus()
            Exit Sub
        End If

        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Kode stock owner harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbSO.Focus()
            Exit Sub
        End If

        Call OpenConn()

        SQL = "Select * from users_settings where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & SqlText(TxtUserID.Text.Trim) & "'"

        ' If a row already exists for this company and user, it is updated in place; otherwise a
        ' new row is inserted.
        Using ds As DataSet = Binding(SQL, False)
            With ds.Tables("MyTable")
                If .Rows.Count <> 0 Then 'Update
                    SQL = "Update users_settings set kode_proyek = '" & SqlText(CmbProyek.Text) & "',kode_stock_owner = '" & SqlText(CmbSO.Text) & "',"
                    ' Printer names are trimmed and uppercased before storage, so " thermal 1 " is
                    ' stored as "THERMAL 1".
                    SQL &= "printer_thermal = '" & SqlText(TxtPThermal.Text.Trim.ToUpper) & "',printer_garansi = '" & SqlText(TxtPGaransi.Text.Trim.ToUpper) & "',"
                    SQL &= "printer_laporan = '" & SqlText(TxtPLaporan.Text.Trim.ToUpper) & "' "
                    SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & SqlText(TxtUserID.Text.Trim) & "'"
                Else 'Insert
                    SQL = "Insert Into users_settings (kode_perusahaan,userid,kode_proyek,kode_stock_owner,printer_thermal,printer_garansi,printer_laporan) "
                    ' The inserted user ID is trimmed and uppercased, while the lookups in this
                    ' form compare it as typed or only trimmed.
                    SQL &= "values('" & KodePerusahaan & "','" & SqlText(TxtUserID.Text.Trim.ToUpper) & "','" & SqlText(CmbProyek.Text) & "','" & SqlText(CmbSO.Text) & "','"
                    SQL &= SqlText(TxtPThermal.Text.Trim.ToUpper) & "','" & SqlText(TxtPGaransi.Text.Trim.ToUpper) & "','" & SqlText(TxtPLaporan.Text.Trim.ToUpper) & "')"
                End If

                Call Execute(SQL, False)
            End With
        End Using

        ' The shared variables are set only after the write, using the same trimming and
        ' uppercasing as the stored printer names.
        xProyek = CmbProyek.Text
        xKodeSO = CmbSO.Text
        xPThermal = TxtPThermal.Text.Trim.ToUpper
        xPGaransi = TxtPGaransi.Text.Trim.ToUpper
        xPLaporan = TxtPLaporan.Text.Trim.ToUpper

        ' xInitial changes only when the chosen stock owner row is found; otherwise it keeps its
        ' previous value.
        SQL = "select kode_faktur from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                xInitial = CStr(dr.Item("kode_faktur"))
            End If
        End Using

        Call CloseConn()

        MessageBox.Show("Data user settings berhasil di update . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        CmbProyek.Focus()

    End Sub

    Private Sub TxtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserID.Leave
        ' An empty or blank ID leaves the fields as they are and skips the database.
        If TxtUserID.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()

        SQL = "Select * from users_settings where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & SqlText(TxtUserID.Text.Trim) & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                CmbProyek.Text = General_Class.CekNULL(dr.Item("kode_proyek"))
                CmbSO.Text = General_Class.CekNULL(dr.Item("kode_stock_owner"))
                TxtPThermal.Text = General_Class.CekNULL(dr.Item("printer_thermal"))
                TxtPGaransi.Text = General_Class.CekNULL(dr.Item("printer_garansi"))
                TxtPLaporan.Text = General_Class.CekNULL(dr.Item("printer_laporan"))
            Else
                ' When no row is stored, every field is cleared, so a new user starts from empty
                ' selections.
                CmbProyek.SelectedIndex = -1
                CmbSO.SelectedIndex = -1
                TxtPThermal.Text = ""
                TxtPGaransi.Text = ""
                TxtPLaporan.Text = ""
            End If
        End Using

        Call CloseConn()

    End Sub

    Private Sub TxtPThermal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPThermal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPGaransi.Focus()
        End If
    End Sub

    Private Sub TxtPGaransi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPGaransi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPLaporan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to BtnSimpan lets a further Enter press the save button.
    ''' </summary>
    Private Sub TxtPLaporan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPLaporan.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

End Class
