' Lets the user keep four lists of account codes per company, one for each of the tables N_Modal,
' N_Aktiva_Lain, N_Biaya_Dibayar_Dimuka and N_Pendapatan_Diterima_Dimuka. Each list has a combo
' and button pair that inserts the chosen code, and a list-view double-click that deletes the
' focused code after a Yes/No prompt. After every insert or delete, the handler clears and refills
' its list view from a join with the accounts table, closes the connection, then calls IsiCombo.
' The KeyPress handlers move focus to the next control when Enter is pressed.
Imports System.Data.SqlClient

Partial Public Class Neraca
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the pieces of the last combo text split on "|". Each add button overwrites it, and
    ''' element 0, trimmed, is taken as the account code.
    ''' </summary>
    Private Pisah() As String

    ''' <summary>
    ''' Removes the focused N_Modal account for the current company and then rebuilds LvModal. An
    ''' empty list exits before any connection is opened.
    ''' </summary>
    Private Sub LvModal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvModal.DoubleClick
        If LvModal.Items.Count = 0 Then Exit Sub

        ' The connection is opened before the prompt, so it is open on both the Yes and the No
        ' path until CloseConn at the end.
        OpenConn()
        Dim _yakho As String
        Dim rs As SqlDataReader
        Dim a As ListViewItem

        ' The prompt shows the code (item text) and the description (SubItems(1), the keterangan
        ' column loaded below).
        _yakho = MessageBox.Show("Hapus " & LvModal.FocusedItem.Text & " | " & LvModal.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If _yakho = vbYes Then
            ' The delete matches on company and account code. Single quotes in each value are
            ' doubled so they stay inside the SQL string literal.
            Execute("Delete from N_Modal " & _
                    "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
                    "kode_account = '" & Replace(LvModal.FocusedItem.Text, "'", "''") & "'", False)
        End If

        ' These steps run whether the user chose Yes or No, so the combo selection is reset and
        ' the list is reloaded in both cases.
        CmbModal.SelectedIndex = -1
        LvModal.Items.Clear()
        ' The inner join means an N_Modal code with no matching row in accounts for the same
        ' company is not listed. Rows come back sorted by kode_account.
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Modal as a inner join accounts as b " & _
                            "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                            "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    ' Each row becomes one item: the code is the item text, and keterangan and
                    ' posisi are subitems 1 and 2. The delete prompt relies on this order.
                    a = LvModal.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        ' The reader is disposed by Using before the connection is closed. IsiCombo runs after the
        ' connection is closed.
        CloseConn()

        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Adds the code chosen in CmbAll to N_Aktiva_Lain for the current company, then reloads LvALL.
    ''' It needs a selected combo item and stops if the code is already listed.
    ''' </summary>
    Private Sub BtnAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAll.Click
        Dim saya As Integer
        ' With no selection it warns, returns focus to the combo and exits before any database
        ' work.
        If CmbAll.SelectedIndex = -1 Then MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian") : CmbAll.Focus() : Exit Sub

        Dim rs As SqlDataReader
        Dim a As ListViewItem

        ' For example, a combo text "1101 | Kas" splits into "1101 " and " Kas", so Pisah(0).Trim
        ' gives "1101".
        Pisah = CmbAll.Text.Split("|")

        ' Checks the code against every item already in the list view, trimming both sides. On a
        ' match it warns, clears the selection and exits without opening a connection.
        For saya = 0 To LvALL.Items.Count - 1
            If Pisah(0).Trim = Trim(LvALL.Items(saya).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", _
                                     "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbAll.SelectedIndex = -1 : CmbAll.Focus() : Exit Sub
            End If
        Next

        ' The insert writes only the company code and the account code. The list is then refilled
        ' from the table, so it shows what the database now holds.
        OpenConn()
        Execute("Insert Into N_Aktiva_Lain (kode_perusahaan,kode_account) values(" & _
                "'" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(Pisah(0).Trim, "'", "''") & "')", False)
        LvALL.Items.Clear()
        ' Uses the same join and order as the other reloads, so a just-inserted code that has no
        ' row in accounts does not show up.
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Aktiva_Lain as a inner join accounts as b " & _
                         "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                         "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    a = LvALL.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        CloseConn()
        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Works like the LvModal handler but deletes from and reloads N_Aktiva_lain into LvALL, and it
    ''' resets CmbAll.
    ''' </summary>
    Private Sub LvALL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvALL.DoubleClick
        If LvALL.Items.Count = 0 Then Exit Sub

        OpenConn()
        Dim _yakho As String
        Dim rs As SqlDataReader
        Dim a As ListViewItem

        _yakho = MessageBox.Show("Hapus " & LvALL.FocusedItem.Text & " | " & LvALL.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If _yakho = vbYes Then
            ' The delete and the reload below are keyed on company and on the focused item's text,
            ' the account code.
            Execute("Delete from N_Aktiva_lain " & _
                    "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
                    "kode_account = '" & Replace(LvALL.FocusedItem.Text, "'", "''") & "'", False)
        End If

        CmbAll.SelectedIndex = -1
        LvALL.Items.Clear()
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Aktiva_lain as a inner join accounts as b " & _
                            "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                            "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    a = LvALL.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        CloseConn()

        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Works like BtnAll_Click for N_Biaya_Dibayar_Dimuka, using CmbBDD and LvBDD: it checks the
    ''' selection, splits on "|", checks for duplicates, inserts and reloads.
    ''' </summary>
    Private Sub BtnBDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBDD.Click
        Dim saya As Integer
        If CmbBDD.SelectedIndex = -1 Then MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian") : CmbBDD.Focus() : Exit Sub

        Dim rs As SqlDataReader
        Dim a As ListViewItem

        ' Overwrites the shared Pisah field. Only element 0 is used.
        Pisah = CmbBDD.Text.Split("|")

        For saya = 0 To LvBDD.Items.Count - 1
            If Pisah(0).Trim = Trim(LvBDD.Items(saya).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", _
                                     "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbBDD.SelectedIndex = -1 : CmbBDD.Focus() : Exit Sub
            End If
        Next

        OpenConn()
        ' The trimmed code from the combo is what is stored and what the duplicate check compared.
        Execute("Insert Into N_Biaya_Dibayar_Dimuka (kode_perusahaan,kode_account) values(" & _
                "'" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(Pisah(0).Trim, "'", "''") & "')", False)
        LvBDD.Items.Clear()
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Biaya_Dibayar_Dimuka as a inner join accounts as b " & _
                         "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                         "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    a = LvBDD.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        CloseConn()

        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Deletes the focused LvBDD code from N_Biaya_Dibayar_Dimuka after confirmation. Whatever the
    ''' answer, it resets CmbBDD and reloads the list.
    ''' </summary>
    Private Sub LvBDD_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvBDD.DoubleClick
        If LvBDD.Items.Count = 0 Then Exit Sub

        OpenConn()
        Dim _yakho As String
        Dim rs As SqlDataReader
        Dim a As ListViewItem

        _yakho = MessageBox.Show("Hapus " & LvBDD.FocusedItem.Text & " | " & LvBDD.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If _yakho = vbYes Then
            Execute("Delete from N_Biaya_Dibayar_Dimuka " & _
                    "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
                    "kode_account = '" & Replace(LvBDD.FocusedItem.Text, "'", "''") & "'", False)
        End If

        CmbBDD.SelectedIndex = -1
        LvBDD.Items.Clear()
        ' The reload runs even when the user answered No, which rebuilds the list with the same
        ' contents.
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Biaya_Dibayar_Dimuka as a inner join accounts as b " & _
                            "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                            "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    a = LvBDD.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        CloseConn()

        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Same add flow as the other buttons, targeting N_Pendapatan_Diterima_Dimuka with CmbPDD and
    ''' LvPDD.
    ''' </summary>
    Private Sub BtnPDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPDD.Click
        Dim saya As Integer
        If CmbPDD.SelectedIndex = -1 Then MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian") : CmbPDD.Focus() : Exit Sub

        Dim rs As SqlDataReader
        Dim a As ListViewItem

        Pisah = CmbPDD.Text.Split("|")

        ' An empty list view skips the loop, because 0 To -1 runs zero times.
        For saya = 0 To LvPDD.Items.Count - 1
            If Pisah(0).Trim = Trim(LvPDD.Items(saya).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", _
                                     "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbPDD.SelectedIndex = -1 : CmbPDD.Focus() : Exit Sub
            End If
        Next

        OpenConn()
        Execute("Insert Into N_Pendapatan_Diterima_Dimuka (kode_perusahaan,kode_account) values(" & _
                "'" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(Pisah(0).Trim, "'", "''") & "')", False)
        LvPDD.Items.Clear()
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Pendapatan_Diterima_Dimuka as a inner join accounts as b " & _
                         "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                         "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    a = LvPDD.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        CloseConn()

        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Same delete-and-reload flow as the other double-click handlers, for
    ''' N_Pendapatan_Diterima_Dimuka and LvPDD.
    ''' </summary>
    Private Sub LvPDD_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvPDD.DoubleClick
        If LvPDD.Items.Count = 0 Then Exit Sub

        OpenConn()
        Dim _yakho As String
        Dim rs As SqlDataReader
        Dim a As ListViewItem

        _yakho = MessageBox.Show("Hapus " & LvPDD.FocusedItem.Text & " | " & LvPDD.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If _yakho = vbYes Then
            Execute("Delete from N_Pendapatan_Diterima_Dimuka " & _
                    "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
                    "kode_account = '" & Replace(LvPDD.FocusedItem.Text, "'", "''") & "'", False)
        End If

        CmbPDD.SelectedIndex = -1
        LvPDD.Items.Clear()
        ' The list is refilled in kode_account order, so item positions can change after a delete.
        rs = Open("Select a.kode_account,b.keterangan,b.posisi from N_Pendapatan_Diterima_Dimuka as a inner join accounts as b " & _
                            "on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account " & _
                            "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
        Using rs
            With rs
                Do While .Read
                    a = LvPDD.Items.Add(!kode_account)
                    a.SubItems.Add(!keterangan)
                    a.SubItems.Add(!posisi)

                Loop
            End With
        End Using
        CloseConn()

        Call IsiCombo()
    End Sub

    ''' <summary>
    ''' Enter (Chr(13)) on the tab control moves focus to Tgl1, the first date field.
    ''' </summary>
    Private Sub TabControl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TabControl1.KeyPress
        If e.KeyChar = Chr(13) Then Tgl1.Focus()
    End Sub

    ''' <summary>
    ''' Each combo's Enter key moves focus to its own add button, so pressing Enter again can
    ''' trigger the add.
    ''' </summary>
    Private Sub CmbAL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAL.KeyPress
        If e.KeyChar = Chr(13) Then BtnAL.Focus()
    End Sub

    Private Sub CmbAT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAT.KeyPress
        If e.KeyChar = Chr(13) Then BtnAT.Focus()
    End Sub

    Private Sub CmbHL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbHL.KeyPress
        If e.KeyChar = Chr(13) Then BtnHL.Focus()
    End Sub

    Private Sub CmbHJP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbHJP.KeyPress
        If e.KeyChar = Chr(13) Then BtnHJP.Focus()
    End Sub

    Private Sub CmbModal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbModal.KeyPress
        If e.KeyChar = Chr(13) Then BtnModal.Focus()
    End Sub

    ''' <summary>
    ''' The date chain runs Tgl1 to Tgl2, then on to the RBRekap option.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then RBRekap.Focus()
    End Sub

    ''' <summary>
    ''' CmbProyek sends Enter straight to Tgl2, skipping Tgl1.
    ''' </summary>
    Private Sub CmbProyek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbProyek.KeyPress
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    ''' <summary>
    ''' Either report option (RBRekap here, RBDetail next) sends Enter to BtnCetak.
    ''' </summary>
    Private Sub RBRekap_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBRekap.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    Private Sub RBDetail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBDetail.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    ''' <summary>
    ''' Completes the Enter-to-button mapping for the two combos whose add handlers are BtnBDD_Click
    ''' and BtnPDD_Click.
    ''' </summary>
    Private Sub CmbBDD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBDD.KeyPress
        If e.KeyChar = Chr(13) Then BtnBDD.Focus()
    End Sub

    Private Sub CmbPDD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPDD.KeyPress
        If e.KeyChar = Chr(13) Then BtnPDD.Focus()
    End Sub


End Class
