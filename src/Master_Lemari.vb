' Maintains the lemari rows of the current company: stock owners fill CmbSO, existing rows fill
' LvLemari, and the user looks up a code, then inserts, updates or deletes it. Kosong reloads both
' lists and resets the inputs and buttons, and it runs after every save, delete and clear. The
' caption of BtnSimpan is the mode flag. TxtKdLemari_Leave sets it to "&Update" when the code
' exists for the chosen stock owner, and stores that owner in KodeSOLemari for the update and
' delete statements. Double-clicking a list row selects the matching stock owner and repeats that
' lookup.
Imports System.Data.SqlClient
Public Class Master_Lemari

    ''' <summary>
    ''' Stock owner code of the row last found by TxtKdLemari_Leave. Update and delete use it
    ''' instead of the combo text, so changing the combo after a lookup does not change which row
    ''' they target.
    ''' </summary>
    Private KodeSOLemari As String = ""

    Private Sub Master_Lemari_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbSO.Focus()
    End Sub

    Private Sub Master_Lemari_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvLemari.Columns(0).Width = 120
        LvLemari.Columns(1).Width = 120
        LvLemari.Columns(2).Width = 120
        LvLemari.View = View.Details

        Call Kosong()
        CmbSO.Focus()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example,
    ''' O'NEIL becomes O''NEIL.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Both readers run one after the other inside a single OpenConn/CloseConn pair, and each Using
    ''' block closes its reader before the next Open. Combo entries have the form "code |
    ''' keterangan", and later code splits them on "|" and trims the first part to get the code.
    ''' </summary>
    Private Sub Kosong()
        Call OpenConn()

        CmbSO.Items.Clear()
        Using DBRead As SqlDataReader = Open("Select * From stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner", False)
            Do While DBRead.Read = True
                CmbSO.Items.Add(DBRead.Item("kode_stock_owner") & " | " & DBRead.Item("keterangan")) 'isi combo kode SO
            Loop
        End Using

        ' The list columns are stock owner code, lemari code and keterangan, matching the three
        ' widths set in Load.
        LvLemari.Items.Clear()
        Using DBRead As SqlDataReader = Open("Select * From lemari where kode_perusahaan = '" & KodePerusahaan & "' order by kode_lemari", False)
            Do While DBRead.Read = True
                Dim LI As ListViewItem
                LI = LvLemari.Items.Add(DBRead.Item("kode_stock_owner"))
                LI.SubItems.Add(DBRead.Item("kode_lemari"))
                LI.SubItems.Add(DBRead.Item("Keterangan"))
            Loop
        End Using

        Call CloseConn()

        ' BtnCari_Click puts these entries straight into the WHERE clause, so each must be a
        ' column name of lemari.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Lemari")
        CmbKolom.Items.Add("Keterangan")

        TxtKdLemari.Text = ""
        TxtKet.Text = ""
        TxtValue.Text = ""
        CmbSO.Focus()

        ' Setting the caption back to "&Simpan" puts BtnSimpan_Click into insert mode.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        CmbSO.Focus()
    End Sub

    Private Sub TxtKdLemari_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdLemari.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
        ' Replacing the key with Chr(0) discards a typed "|".
        If (e.KeyChar = "|") And Not (e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtKdLemari_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdLemari.Leave
        ' A blank code returns early and leaves the button state as it was.
        If TxtKdLemari.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()

        xSplit = CmbSO.Text.Split("|")
        ' The row is matched on company, lemari code and the stock owner code taken from the combo
        ' text before "|".
        Using DBRead As SqlDataReader = Open("Select * From lemari Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_lemari = '" & SqlText(TxtKdLemari.Text) & "' and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "'", False)
            If DBRead.Read = True Then
                TxtKdLemari.Text = DBRead.Item("kode_lemari")
                TxtKet.Text = DBRead.Item("keterangan")
                KodeSOLemari = DBRead.Item("kode_stock_owner").ToString

                ' When a row is found, only UserLevel "1" can update or delete it; other levels
                ' see the record with both buttons disabled.
                If UserLevel = "1" Then
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                Else
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = False
                End If
            Else
                ' When no row is found, the description is cleared and the form stays in insert
                ' mode.
                TxtKet.Text = ""
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using

        Call CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The checks run in order: stock owner, code, then description. The first one that fails
        ' shows a warning, focuses its control and stops.
        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Stock owner harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSO.Focus()
            Exit Sub
        End If

        If TxtKdLemari.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode lemari harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdLemari.Focus()
            Exit Sub
        End If

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If

        Call OpenConn()
        xSplit = CmbSO.Text.Split("|")

        ' The mode comes from an exact caption comparison, so it relies on the strings set in
        ' Kosong and TxtKdLemari_Leave.
        If BtnSimpan.Text = "&Simpan" Then
            ' The insert stores the code and description in upper case.
            Call Execute("Insert Into lemari(Kode_Perusahaan,kode_stock_owner,kode_lemari,keterangan) Values('" & KodePerusahaan & "','" & SqlText(xSplit(0).Trim) & "','" & SqlText(TxtKdLemari.Text.ToUpper) & "','" & SqlText(TxtKet.Text.ToUpper) & "')", False)
        Else
            ' The update changes only keterangan, on the row keyed by the owner found at lookup.
            Call Execute("Update lemari Set keterangan = '" & SqlText(TxtKet.Text.ToUpper) & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(KodeSOLemari) & "' and kode_lemari = '" & SqlText(TxtKdLemari.Text) & "'", False)
        End If
        Call CloseConn()

        Call Kosong()
        CmbSO.Focus()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim x As String
        x = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If x = vbYes Then
            Call OpenConn()

            xSplit = CmbSO.Text.Split("|")
            Call Execute("Delete From lemari where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(KodeSOLemari) & "' and kode_lemari = '" & SqlText(TxtKdLemari.Text) & "'", False)

            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Kosong runs whether or not the delete was confirmed, so a cancelled delete also resets
        ' the form to insert mode.
        Call Kosong()
        CmbSO.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()

        LvLemari.Items.Clear()

        Dim LI As ListViewItem
        ' LIKE '%value%' matches anywhere in the column, so "A1" matches both "A1" and "XA12". The
        ' results replace the list until Kosong reloads all rows.
        Using DBRead As SqlDataReader = Open("Select * From lemari where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & SqlText(TxtValue.Text) & "%' order by kode_lemari", False)
            Do While DBRead.Read = True
                LI = LvLemari.Items.Add(DBRead.Item("kode_stock_owner"))
                LI.SubItems.Add(DBRead.Item("kode_lemari"))
                LI.SubItems.Add(DBRead.Item("keterangan"))
            Loop
        End Using

        Call CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Pressing Enter in the value box runs the search directly.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub LvLemari_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvLemari.DoubleClick
        If LvLemari.Items.Count = 0 Then Exit Sub

        Dim R As Integer

        ' This finds the combo entry whose code before "|" equals the row's first column. If no
        ' entry matches, the combo keeps its current selection.
        For R = 0 To CmbSO.Items.Count - 1 Step 1
            xSplit = CmbSO.Items.Item(R).split("|")
            If LvLemari.FocusedItem.Text = xSplit(0).Trim Then
                CmbSO.SelectedIndex = R
                Exit For
            End If
        Next

        TxtKdLemari.Text = LvLemari.FocusedItem.SubItems(1).Text
        ' The Leave handler is called directly, so the lookup and button state are applied without
        ' moving focus.
        Call TxtKdLemari_Leave(LvLemari, e)
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdLemari.Focus()
        End If
    End Sub
End Class
