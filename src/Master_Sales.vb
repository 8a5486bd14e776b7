' Maintains the current company's salesman records in the sales table. It lists them in LvSales,
' loads one into the edit fields when its code is entered, and inserts, updates or deletes it.
' Kosong is the reset point: it reloads the list and clears the fields at load, after each save,
' and after a completed or cancelled delete. BtnSimpan's caption carries the mode between calls,
' set to "&Simpan" for a new code and "&Update" once TxtKdSales_Leave finds an existing one. Every
' query is scoped by KodePerusahaan and wrapped in OpenConn and CloseConn around the Open or
' Execute call.
Imports System.Data.SqlClient
Public Class Master_Sales

    ''' <summary>
    ''' Widths are set for eight columns, matching the kode_sales item plus the seven subitems that
    ''' Kosong and BtnCari_Click add per row; the list must define at least eight columns or the
    ''' indexing throws.
    ''' </summary>
    Private Sub Perusahaan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvSales.Columns(0).Width = 100
        LvSales.Columns(1).Width = 200
        LvSales.Columns(2).Width = 300
        LvSales.Columns(3).Width = 100
        LvSales.Columns(4).Width = 100
        LvSales.Columns(5).Width = 100
        LvSales.Columns(6).Width = 120
        LvSales.Columns(7).Width = 60

        Kosong()
        TxtKdSales.Focus()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a typed value stays inside its quoted SQL literal, e.g. O'Brien
    ''' becomes O''Brien, and Nothing becomes an empty string; every text-box value this form puts
    ''' into SQL goes through here.
    ''' </summary>
    Private Function EscapeSql(ByVal Value As String) As String
        Return If(Value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Resets the form to its starting state: reloads the company's salesmen ordered by code,
    ''' refills the search column choices, clears the edit fields, and returns to insert mode with
    ''' delete disabled.
    ''' </summary>
    Private Sub Kosong()
        Dim lvtem As ListViewItem

        OpenConn()

        LvSales.Items.Clear()
        ' The reader is consumed inside Using, so it is disposed at End Using before CloseConn
        ' runs.
        Using DRx As SqlDataReader = Open("Select * From sales where kode_perusahaan = '" & KodePerusahaan & "' order by kode_sales", False)
            While DRx.Read
                With LvSales
                    lvtem = .Items.Add(DRx.Item("kode_sales"))
                    With lvtem
                        .SubItems.Add(DRx("Nama"))
                        .SubItems.Add(DRx("Alamat"))
                        .SubItems.Add(DRx("Telepon"))
                        .SubItems.Add(DRx("HP"))
                        ' Target is shown with group separators and no decimals, e.g. 1500000
                        ' appears as 1,500,000 under an en-US culture.
                        .SubItems.Add(Format(DRx("Target"), "N0"))
                        .SubItems.Add(DRx("NIK"))
                        .SubItems.Add(DRx("aktif"))
                    End With
                End With
            End While
        End Using

        CloseConn()

        ' These entries are placed directly into the WHERE clause of BtnCari_Click as a column
        ' name, so each must match a column of the sales table.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_sales")
        CmbKolom.Items.Add("Nama")
        CmbKolom.Items.Add("Alamat")
        CmbKolom.Items.Add("Telepon")
        CmbKolom.Items.Add("HP")
        CmbKolom.Items.Add("Target")
        CmbKolom.Items.Add("NIK")
        CmbKolom.Items.Add("Aktif")

        TxtKdSales.Text = ""
        TxtNama.Text = ""
        TxtAlamat.Text = ""
        TxtTelp.Text = ""
        TxtHP.Text = ""
        ' Target defaults to "0" rather than empty, so the required-field check in BtnSimpan_Click
        ' passes when no target is typed.
        TxtTarget.Text = "0"
        TxtNIK.Text = ""
        ChkAktif.Checked = True

        TxtValue.Text = ""

        ' The caption is the mode flag read by BtnSimpan_Click; "&Simpan" means insert.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True

        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtKdSales.Focus()
    End Sub

    Private Sub TxtKdSales_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdSales.KeyPress
        ' Enter moves to the next field; the chain runs code, name, address, phone, HP, target,
        ' NIK, the active box, then the save button.
        If e.KeyChar = Chr(13) = True Then TxtNama.Focus()
    End Sub

    Private Sub TxtNama_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama.KeyPress
        If e.KeyChar = Chr(13) = True Then TxtAlamat.Focus()
    End Sub

    Private Sub TxtAlamat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) = True Then TxtTelp.Focus()
    End Sub

    Private Sub TxtTelp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTelp.KeyPress
        If e.KeyChar = Chr(13) = True Then TxtHP.Focus()
        ' Only digits, '-' and backspace pass; any other key, Enter included, is replaced with
        ' Chr(0) so the box ignores it.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) = True Then TxtTarget.Focus()
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Leaving the code box decides the mode. A match loads the record and switches to update; no
    ''' match clears the other fields for a new entry. The typed code is kept either way, and an
    ''' all-blank code does nothing.
    ''' </summary>
    Private Sub TxtKdSales_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSales.Leave
        If TxtKdSales.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()

        Using DRx As SqlDataReader = Open("Select * From sales Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_sales = '" & EscapeSql(TxtKdSales.Text) & "'", False)
            If DRx.Read Then
                TxtKdSales.Text = DRx("kode_sales")
                TxtNama.Text = DRx("Nama")
                TxtAlamat.Text = DRx("alamat")
                TxtTelp.Text = DRx("telepon")
                TxtHP.Text = DRx("HP")
                TxtTarget.Text = ChangeDotToNothing(CStr(DRx("Target")))
                TxtNIK.Text = DRx("nik")
                ' Any aktif value other than "Y" leaves the box unchecked.
                If DRx("aktif") = "Y" Then
                    ChkAktif.Checked = True
                Else
                    ChkAktif.Checked = False
                End If

                ' Only user level "1" may update or delete an existing salesman. Other users see
                ' the record with both buttons disabled, though they can still insert new codes.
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
                TxtNama.Text = ""
                TxtAlamat.Text = ""
                TxtTelp.Text = ""
                TxtHP.Text = ""
                TxtTarget.Text = "0"
                TxtNIK.Text = ""
                ChkAktif.Checked = True

                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True

                BtnHapus.Enabled = False
            End If
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Every field must be non-blank after trimming; the first blank one gets a warning and focus,
    ''' and nothing is written.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKdSales.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdSales.Focus()
            Exit Sub
        End If

        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNama.Focus()
            Exit Sub
        End If

        If TxtAlamat.Text.Trim.Length = 0 Then
            MessageBox.Show("Alamat salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtAlamat.Focus()
            Exit Sub
        End If

        If TxtTelp.Text.Trim.Length = 0 Then
            MessageBox.Show("Telepon harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtTelp.Focus()
            Exit Sub
        End If

        If TxtHP.Text.Trim.Length = 0 Then
            MessageBox.Show("HP salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHP.Focus()
            Exit Sub
        End If

        If TxtTarget.Text.Trim.Length = 0 Then
            MessageBox.Show("Target salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtTarget.Focus()
            Exit Sub
        End If

        If TxtNIK.Text.Trim.Length = 0 Then
            MessageBox.Show("NIK salesman harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNIK.Focus()
            Exit Sub
        End If

        OpenConn()

        Dim aktif As String
        ' The flag is stored as "Y" when checked and "T" otherwise, the values TxtKdSales_Leave
        ' reads back.
        If ChkAktif.Checked = True Then
            aktif = "Y"
        Else
            aktif = "T"
        End If

        If BtnSimpan.Text = "&Simpan" Then
            ' Insert stores code, name and address in upper case, with the code also trimmed;
            ' phone, HP, target and NIK are stored as typed, and target is sent as a quoted
            ' string.
            Execute("Insert Into sales(Kode_Perusahaan,Kode_sales,nama,Alamat,Telepon,HP,Target,nik,aktif) Values('" & KodePerusahaan & "','" & EscapeSql(TxtKdSales.Text.Trim.ToUpper) & "','" & EscapeSql(TxtNama.Text.ToUpper) & "','" & EscapeSql(TxtAlamat.Text.ToUpper) & "','" & EscapeSql(TxtTelp.Text) & "','" & EscapeSql(TxtHP.Text) & "','" & EscapeSql(TxtTarget.Text) & "','" & EscapeSql(TxtNIK.Text) & "','" & aktif & "')", False)
        Else
            ' Update leaves the code column unchanged and finds the row by company and the code
            ' exactly as it stands in TxtKdSales.
            Execute("Update sales Set nama = '" & EscapeSql(TxtNama.Text.ToUpper) & "',Alamat = '" & EscapeSql(TxtAlamat.Text.ToUpper) & "',telepon = '" & EscapeSql(TxtTelp.Text) & "',hp = '" & EscapeSql(TxtHP.Text) & "',target = '" & EscapeSql(TxtTarget.Text) & "',NIK = '" & EscapeSql(TxtNIK.Text) & "',aktif = '" & aktif & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_sales = '" & EscapeSql(TxtKdSales.Text) & "'", False)
        End If

        CloseConn()

        ' Reloading after the write shows the change in the list and returns the form to insert
        ' mode.
        Kosong()
        TxtKdSales.Focus()
    End Sub

    ''' <summary>
    ''' Returns True, after telling the user, when TableName has at least one row for this company
    ''' whose kode_sales equals Fields. It opens no connection itself, so the caller must call
    ''' OpenConn first and close afterwards; it also overwrites the shared SQL variable.
    ''' </summary>
    Public Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_sales = '" & EscapeSql(Fields) & "'"

        Using DRX As SqlDataReader = Open(SQL, False)
            If DRX.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Deletion asks for confirmation, then refuses when the salesman still appears in
    ''' Penjualan_Details.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim pesan As String

        pesan = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pesan = vbYes Then
            OpenConn()

            ' When a reference is found, the handler closes the connection and returns at once, so
            ' the loaded record stays on screen instead of being reset.
            If Ketemu("Penjualan_Details", TxtKdSales.Text) Then
                CloseConn()
                Exit Sub
            End If

            Execute("Delete From sales where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_sales = '" & EscapeSql(TxtKdSales.Text) & "'", False)

            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Reached after a delete or a cancelled confirmation; both paths reset the form.
        Kosong()
        TxtKdSales.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) = True Then TxtValue.Focus()
    End Sub

    ''' <summary>
    ''' Filters the list by a substring match on the chosen column; if either the column or the
    ''' value is blank, the list is left as it is.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Dim lvtem As ListViewItem

        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()

        LvSales.Items.Clear()

        ' The CmbKolom text becomes the column name, and the escaped value is wrapped in %
        ' wildcards, e.g. Nama with AN gives Nama like '%AN%'.
        Using DRX As SqlDataReader = Open("Select * From sales where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & EscapeSql(TxtValue.Text) & "%' order by Kode_sales", False)
            While DRX.Read
                With LvSales
                    lvtem = .Items.Add(DRX.Item("kode_sales"))
                    With lvtem
                        .SubItems.Add(DRX("Nama"))
                        .SubItems.Add(DRX("Alamat"))
                        .SubItems.Add(DRX("Telepon"))
                        .SubItems.Add(DRX("hp"))
                        .SubItems.Add(Format(DRX("target"), "N0"))
                        .SubItems.Add(DRX("nik"))
                        .SubItems.Add(DRX("aktif"))
                    End With
                End With
            End While
        End Using

        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the same search as the button.
        If e.KeyChar = Chr(13) = True Then BtnCari_Click(TxtValue, e)
    End Sub

    ''' <summary>
    ''' Double-clicking a row loads that salesman by putting its code in TxtKdSales and reusing the
    ''' Leave handler, which also sets the update or insert mode.
    ''' </summary>
    Private Sub LvSales_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvSales.DoubleClick
        If LvSales.Items.Count = 0 Then Exit Sub
        TxtKdSales.Text = LvSales.FocusedItem.Text
        TxtKdSales_Leave(LvSales, e)
    End Sub

    Private Sub TxtTarget_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTarget.KeyPress
        If e.KeyChar = Chr(13) = True Then TxtNIK.Focus()
        ' Target and NIK accept only digits and backspace, so no minus sign, separator or decimal
        ' point can be typed into them.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNIK_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNIK.KeyPress
        If e.KeyChar = Chr(13) = True Then ChkAktif.Focus()
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub ChkAktif_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAktif.KeyPress
        ' Enter on the check box ends the chain at the save button.
        If e.KeyChar = Chr(13) = True Then BtnSimpan.Focus()
    End Sub
End Class
