Imports System.Data.SqlClient

Partial Public Class Neraca
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True when the balance-sheet row numbered NoUrut already holds a left-hand line, so the
    ''' right-hand line goes into that row; otherwise a new row is added.
    ''' </summary>
    Private Function CekUrutan(ByVal NoUrut As Integer) As Boolean
        Using Command As New SqlCommand("Select count(*) From Neraca Where nourut = @nourut", Cn)
            Command.Parameters.AddWithValue("@nourut", NoUrut)
            Return CInt(Command.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' The balance sheet runs from 1 January of the year of Tgl2 (Tgl1 is not editable).
    ''' </summary>
    Private Sub Tgl2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tgl2.ValueChanged
        Tgl1.Value = New Date(Tgl2.Value.Year, 1, 1)
    End Sub

    Private Sub BtnAL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAL.Click
        TambahAccount(CmbAL, LvAL, "N_Aktiva_Lancar")
    End Sub

    Private Sub BtnAT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAT.Click
        TambahAccount(CmbAT, LvAT, "N_Aktiva_Tetap")
    End Sub

    Private Sub BtnHL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHL.Click
        TambahAccount(CmbHL, LvHL, "N_Hutang_Lancar")
    End Sub

    Private Sub BtnHJP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHJP.Click
        TambahAccount(CmbHJP, LvHJP, "N_Hutang_Jangka_Panjang")
    End Sub

    Private Sub BtnModal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnModal.Click
        TambahAccount(CmbModal, LvModal, "N_Modal")
    End Sub

    Private Sub LvAL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvAL.DoubleClick
        HapusAccount(LvAL, CmbAL, "N_Aktiva_Lancar")
    End Sub

    Private Sub LvAT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvAT.DoubleClick
        HapusAccount(LvAT, CmbAT, "N_Aktiva_Tetap")
    End Sub

    Private Sub LvHL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvHL.DoubleClick
        HapusAccount(LvHL, CmbHL, "N_Hutang_Lancar")
    End Sub

    Private Sub LvHJP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvHJP.DoubleClick
        HapusAccount(LvHJP, CmbHJP, "N_Hutang_Jangka_Panjang")
    End Sub

    ''' <summary>
    ''' As BtnAll_Click for the group table Tabel: the account picked in Cmb ("code | description")
    ''' is added once, then the list and the pickers are reloaded.
    ''' </summary>
    Private Sub TambahAccount(ByVal Cmb As ComboBox, ByVal Lv As ListView, ByVal Tabel As String)
        If Cmb.SelectedIndex = -1 Then MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian") : Cmb.Focus() : Exit Sub

        Pisah = Cmb.Text.Split("|")
        For Each Item As ListViewItem In Lv.Items
            If Pisah(0).Trim = Trim(Item.Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", _
                                     "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Cmb.SelectedIndex = -1 : Cmb.Focus() : Exit Sub
            End If
        Next

        OpenConn()
        Using Command As New SqlCommand("Insert Into " & Tabel & " (kode_perusahaan,kode_account) values(@perusahaan,@account)", Cn)
            Command.Parameters.AddWithValue("@perusahaan", KodePerusahaan)
            Command.Parameters.AddWithValue("@account", Pisah(0).Trim)
            Command.ExecuteNonQuery()
        End Using
        IsiAccount(Lv, Tabel)
        CloseConn()
        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' As LvALL_DoubleClick for the group table Tabel: the focused account is removed once the
    ''' user confirms; the list and the pickers are reloaded either way.
    ''' </summary>
    Private Sub HapusAccount(ByVal Lv As ListView, ByVal Cmb As ComboBox, ByVal Tabel As String)
        If Lv.Items.Count = 0 Then Exit Sub

        OpenConn()
        If MessageBox.Show("Hapus " & Lv.FocusedItem.Text & " | " & Lv.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Using Command As New SqlCommand("Delete from " & Tabel & " Where kode_perusahaan = @perusahaan and kode_account = @account", Cn)
                Command.Parameters.AddWithValue("@perusahaan", KodePerusahaan)
                Command.Parameters.AddWithValue("@account", Lv.FocusedItem.Text)
                Command.ExecuteNonQuery()
            End Using
        End If

        Cmb.SelectedIndex = -1
        IsiAccount(Lv, Tabel)
        CloseConn()
        Call IsiCombo()
    End Sub

    ''' <summary>Fills Lv with the accounts of the group table Tabel: code, description, position.</summary>
    Private Sub IsiAccount(ByVal Lv As ListView, ByVal Tabel As String)
        Lv.Items.Clear()
        Using Command As New SqlCommand("Select a.kode_account,b.keterangan,b.posisi from " & Tabel & " as a inner join accounts as b " & _
                                        "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                                        "where a.kode_perusahaan = @perusahaan order by a.kode_account", Cn)
            Command.Parameters.AddWithValue("@perusahaan", KodePerusahaan)
            Using rs As SqlDataReader = Command.ExecuteReader()
                Do While rs.Read
                    Dim a As ListViewItem = Lv.Items.Add(rs!kode_account)
                    a.SubItems.Add(rs!keterangan)
                    a.SubItems.Add(rs!posisi)
                Loop
            End Using
        End Using
    End Sub

End Class
