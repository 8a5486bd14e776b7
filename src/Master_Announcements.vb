' Maintains the Announcements rows of the current KodePerusahaan through a single form. Kosong
' reloads the list, proposes the next ID and resets the inputs to insert mode, while TxtID_Leave
' loads an existing row and switches the form to update mode. The caption of BtnSimpan doubles as
' the mode flag that BtnSimpan_Click reads to choose INSERT or UPDATE, so every path that loads or
' clears a record sets it. Each database step brackets its Open or Execute calls between OpenConn
' and CloseConn. Enter moves focus field by field, and double-clicking a list row feeds its ID
' through TxtID_Leave.
Imports System.Data.SqlClient
Public Class Master_Announcements

    Private Sub Master_Announcements_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These widths follow the six subitem columns that Kosong and BtnCari_Click add for each
        ' row, in this order: ID, tanggal_expired, judul, isi, urutan, aktif.
        LvAnn.Columns(0).Width = 50
        LvAnn.Columns(1).Width = 90
        LvAnn.Columns(2).Width = 300
        LvAnn.Columns(3).Width = 500
        LvAnn.Columns(4).Width = 50
        LvAnn.Columns(5).Width = 50

        Kosong()

        TglExpired.Focus()
    End Sub

    Private Sub Kosong()
        Dim Lnomor As Integer
        Dim DtLV As ListViewItem

        OpenConn()
        LvAnn.Items.Clear()
        ' Only rows of KodePerusahaan are listed, ordered by id_announcement, and each row's
        ' fields are added as subitems in the same order as the columns sized on load.
        Using DR As SqlDataReader = Open("Select * From Announcements where kode_perusahaan = '" & KodePerusahaan & "' order by id_announcement", False)
            With DR
                Do While .Read
                    DtLV = LvAnn.Items.Add(DR!id_announcement)
                    With DtLV
                        .SubItems.Add(DR!tanggal_expired)
                        .SubItems.Add(DR!judul)
                        .SubItems.Add(DR!isi)
                        .SubItems.Add(DR!urutan)
                        .SubItems.Add(DR!aktif)
                    End With
                Loop
            End With
        End Using

        Lnomor = 1

        ' The proposed ID takes the highest id_announcement across the whole table, with no
        ' kode_perusahaan filter. For example, a highest value of 7 proposes 8, and an empty table
        ' leaves Lnomor at 1.
        SQL = "Select top 1 id_announcement from announcements order by id_announcement desc"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                Lnomor = DR!id_announcement + 1
            End If
        End Using

        ' The connection is closed only after both readers have been disposed by their Using
        ' blocks.
        CloseConn()

        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("ID_Announcement")
        CmbKolom.Items.Add("Judul")
        CmbKolom.Items.Add("Isi")
        CmbKolom.Items.Add("Urutan")
        CmbKolom.Items.Add("Aktif")

        TxtID.Text = Lnomor
        TglExpired.Value = Now().Date
        TxtJudul.Text = ""
        TxtIsi.Text = ""
        TxtUrutan.Text = ""
        ChkAktif.Checked = True

        TxtValue.Text = ""

        ' The &Simpan caption puts the form in insert mode, which BtnSimpan_Click checks. Delete
        ' stays disabled until TxtID_Leave loads a saved row.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False

    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TglExpired.Focus()
    End Sub

    Private Sub TxtID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtID.KeyPress
        If e.KeyChar = Chr(13) Then
            TglExpired.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub TglExpired_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglExpired.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJudul.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub TxtJudul_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJudul.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtIsi.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub TxtIsi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtIsi.KeyPress

    End Sub

    Private Sub TxtUrutan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUrutan.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkAktif.Focus()
        End If

        ' Only digits and backspace pass this test. Enter also fails it, so after focus moves to
        ' ChkAktif the Enter key itself is discarded.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub ChkAktif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAktif.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' This runs when focus leaves TxtID and also when LvAnn_DoubleClick calls it. A matching row
    ''' for this company fills the fields and switches the form to update mode. Otherwise the fields
    ''' are cleared but the typed ID is kept, ready for an insert.
    ''' </summary>
    Private Sub TxtID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtID.Leave
        If TxtID.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        OpenConn()
        Using DR As SqlDataReader = Open("Select * From Announcements Where Kode_Perusahaan = '" & KodePerusahaan & "' and ID_Announcement = '" & Replace(TxtID.Text, "'", "''") & "'", False)
            With DR
                If .Read Then
                    TxtID.Text = !id_announcement
                    TglExpired.Value = !tanggal_expired
                    TxtJudul.Text = !judul
                    TxtIsi.Text = !isi
                    TxtUrutan.Text = !urutan

                    ' BtnSimpan_Click stores aktif as Y or T, and any value other than Y unchecks
                    ' the box.
                    If !aktif = "Y" Then
                        ChkAktif.Checked = True
                    Else
                        ChkAktif.Checked = False
                    End If

                    ' Only UserLevel "1" may update or delete a loaded row, while other users see
                    ' it read-only. The caption is set to &Update in both branches, so a save can
                    ' never try to insert over an ID that already exists.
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
                    TglExpired.Value = Now().Date
                    TxtJudul.Text = ""
                    TxtIsi.Text = ""
                    TxtUrutan.Text = ""
                    ChkAktif.Checked = True

                    BtnSimpan.Text = "&Simpan"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = False
                End If
            End With
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim Aktif As String

        ' Fields are checked in form order. The first empty one gets a warning and the focus, and
        ' nothing is written to the database.
        If TxtID.Text.Trim.Length = 0 Then
            MessageBox.Show("ID announcement harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtID.Focus()
            Exit Sub
        ElseIf TxtJudul.Text.Trim.Length = 0 Then
            MessageBox.Show("Judul announcement harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJudul.Focus()
            Exit Sub
        ElseIf TxtIsi.Text.Trim.Length = 0 Then
            MessageBox.Show("Isi announcement harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtIsi.Focus()
            Exit Sub
        ElseIf TxtUrutan.Text.Trim.Length = 0 Then
            MessageBox.Show("Target salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUrutan.Focus()
            Exit Sub
        End If

        OpenConn()

        ' ChkAktif maps to the one-letter flags that TxtID_Leave reads back: Y when checked, T
        ' otherwise.
        If ChkAktif.Checked = True Then
            Aktif = "Y"
        Else
            Aktif = "T"
        End If

        ' The caption decides the statement: &Simpan inserts, and anything else updates the row
        ' matched by company and ID. The inserted ID is trimmed and upper-cased, while the update,
        ' delete and lookup use the text as typed.
        If BtnSimpan.Text = "&Simpan" Then
            ' Dates are written as yyyy-MM-dd text, and single quotes in typed text are doubled so
            ' each value stays inside its string literal.
            Execute("Insert Into announcements(Kode_Perusahaan,id_announcement,tanggal_expired,judul,isi,urutan,aktif) Values('" & KodePerusahaan & "','" & Replace(TxtID.Text.Trim.ToUpper, "'", "''") & "','" & Format(TglExpired.Value, "yyyy-MM-dd") & "','" & Replace(TxtJudul.Text, "'", "''") & "','" & Replace(TxtIsi.Text, "'", "''") & "','" & Replace(TxtUrutan.Text, "'", "''") & "','" & Aktif & "')", False)
        Else
            Execute("Update announcements Set tanggal_expired = '" & Format(TglExpired.Value, "yyyy-MM-dd") & "',judul = '" & Replace(TxtJudul.Text, "'", "''") & "',isi = '" & Replace(TxtIsi.Text, "'", "''") & "',urutan = '" & Replace(TxtUrutan.Text, "'", "''") & "',aktif = '" & Aktif & "' where kode_perusahaan = '" & KodePerusahaan & "' and id_announcement = '" & Replace(TxtID.Text, "'", "''") & "'", False)
        End If

        CloseConn()
        ' Kosong reloads the list and returns the form to insert mode with a freshly proposed ID.
        Kosong()
        TglExpired.Focus()

    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Hasil As String
        Hasil = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Hasil holds the dialog result, and the row is deleted only on Yes.
        If Hasil = vbYes Then
            OpenConn()
            Execute("Delete From announcements where Kode_Perusahaan = '" & KodePerusahaan & "' and id_announcement = '" & Replace(TxtID.Text, "'", "''") & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Kosong runs whether the delete was confirmed or cancelled, so the form always ends in
        ' insert mode afterwards.
        Kosong()
        TglExpired.Focus()

    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Dim DtLV As ListViewItem

        ' If either the column or the value is missing, the search does nothing and the current
        ' list stays as it is.
        If CmbKolom.Text.Trim.Length = 0 Then
            Exit Sub
        ElseIf TxtValue.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        OpenConn()
        LvAnn.Items.Clear()
        ' The column named in CmbKolom is matched with LIKE, and the value is wrapped in %. For
        ' example, the value ab finds any row whose column contains ab. The list holds only these
        ' matches until Kosong reloads it.
        Using DR As SqlDataReader = Open("Select * From announcements where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' order by id_announcement", False)
            With DR
                Do While .Read
                    DtLV = LvAnn.Items.Add(DR!id_announcement)
                    With DtLV
                        .SubItems.Add(DR!tanggal_expired)
                        .SubItems.Add(DR!judul)
                        .SubItems.Add(DR!isi)
                        .SubItems.Add(DR!urutan)
                        .SubItems.Add(DR!aktif)
                    End With
                Loop
            End With
        End Using

        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in TxtValue runs the same search as clicking BtnCari.
            Call BtnCari_Click(TxtValue, e)
            Exit Sub
        End If
    End Sub

    Private Sub LvAnn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvAnn.DoubleClick
        ' With an empty list there is no FocusedItem to read, so the handler returns early.
        If LvAnn.Items.Count = 0 Then
            Exit Sub
        End If
        ' The double-clicked row's ID is copied into TxtID and loaded through TxtID_Leave, exactly
        ' as if it had been typed.
        TxtID.Text = LvAnn.FocusedItem.Text
        Call TxtID_Leave(LvAnn, e)
    End Sub
End Class
