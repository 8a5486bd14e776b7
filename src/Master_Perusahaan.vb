' Maintains the Perusahaan table on a single form: a grid lists every row, the edit fields load
' one row, and one button inserts or updates it. Typing or double-clicking a code triggers
' TxtKode_Leave, which loads the row and sets BtnSimpan's caption to "&Update", or clears the
' fields and leaves "&Simpan" when the code is new. BtnSimpan_Click reads that caption to decide
' between INSERT and UPDATE. Kosong then resets the form and reloads the grid. Each database step
' is wrapped in OpenConn and CloseConn, and Ketemu expects the caller to have opened the
' connection already.
Imports System.Data.SqlClient
Public Class Master_Perusahaan
    ''' <summary>
    ''' LR1, LR2 and LR3 are filled in BtnSimpan_Click with "Y" or "T" from ChkBeli, ChkHPP and
    ''' ChkPajak, and then written to the three Flag_LR columns.
    ''' </summary>
    Dim LR1, LR2, LR3 As String
    ''' <summary>
    ''' N1 and N2 likewise hold "Y" or "T" for ChkBiaya and ChkPend, and go to Flag_NBiayaDD and
    ''' Flag_NPendapatanDD.
    ''' </summary>
    Dim N1, N2, Metode As String
    Dim AN_Faktur As String
    Dim cPPN, Flag_PPN As String
    
    Private Sub Master_Perusahaan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' There are 17 widths, indexes 0 to 16, one for the code column and one for each of the 16
        ' subitems that Kosong and BtnCari_Click add per row. The designer's ListView must
        ' therefore have at least 17 columns.
        ListView1.Columns(0).Width = 100
        ListView1.Columns(1).Width = 250
        ListView1.Columns(2).Width = 300
        ListView1.Columns(3).Width = 80
        ListView1.Columns(4).Width = 100
        ListView1.Columns(5).Width = 140
        ListView1.Columns(6).Width = 140
        ListView1.Columns(7).Width = 100
        ListView1.Columns(8).Width = 100
        ListView1.Columns(9).Width = 100
        ListView1.Columns(10).Width = 100
        ListView1.Columns(11).Width = 100
        ListView1.Columns(12).Width = 80
        ListView1.Columns(13).Width = 80
        ListView1.Columns(14).Width = 80
        ListView1.Columns(15).Width = 70
        ListView1.Columns(16).Width = 60
        ListView1.View = View.Details
        Call Kosong()
        TxtKode.Focus()
    End Sub
    ''' <summary>
    ''' Resets the form to its "new record" state. It reloads the whole grid, rebuilds the
    ''' search-column and option combo lists, blanks the inputs with both discount fields set to
    ''' "0", and puts BtnSimpan back into insert mode with delete disabled.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()
        ListView1.Items.Clear()
        Using RsTmp As SqlDataReader = Open("Select * From Perusahaan order by kode_perusahaan", False)
            While (RsTmp.Read())
                ' The subitems are added in the same order as the column widths in the Load
                ' handler. Reordering either list alone would put values under the wrong headers.
                With CType(ListView1.Items.Add(RsTmp("kode_perusahaan")), ListViewItem)
                    .SubItems.Add(RsTmp("Nama"))
                    .SubItems.Add(RsTmp("Alamat"))
                    .SubItems.Add(RsTmp("Telepon"))
                    .SubItems.Add(RsTmp("hp"))
                    .SubItems.Add(RsTmp("Email"))
                    .SubItems.Add(RsTmp("Direktur"))
                    .SubItems.Add(RsTmp("Flag_LRPembelian"))
                    .SubItems.Add(RsTmp("Flag_LRHPP"))
                    .SubItems.Add(RsTmp("Flag_LRPajak"))
                    .SubItems.Add(RsTmp("Flag_NBiayaDD"))
                    .SubItems.Add(RsTmp("Flag_NPendapatanDD"))
                    .SubItems.Add(RsTmp("diskon_tingkat_jual"))
                    .SubItems.Add(RsTmp("diskon_tingkat_beli"))
                    .SubItems.Add(RsTmp("Style_Buku_Besar"))
                    ' The amount is shown with format N0 and the percentage with N2. Separators
                    ' follow the current culture, so 1500000 displays with group separators and no
                    ' decimals.
                    .SubItems.Add(Format(RsTmp("Diskon"), "N0"))
                    .SubItems.Add(Format(RsTmp("persen_diskon"), "N2"))
                End With
            End While
        End Using
        CloseConn()

        ' These entries are pasted verbatim into the WHERE clause by BtnCari_Click. Each one must
        ' therefore stay an exact column name of Perusahaan.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Perusahaan")
        CmbKolom.Items.Add("Nama")
        CmbKolom.Items.Add("Alamat")
        CmbKolom.Items.Add("Telepon")
        CmbKolom.Items.Add("HP")
        CmbKolom.Items.Add("Email")
        CmbKolom.Items.Add("Direktur")
        CmbKolom.Items.Add("Flag_LRPembelian")
        CmbKolom.Items.Add("Flag_LRHPP")
        CmbKolom.Items.Add("Flag_LRPajak")
        CmbKolom.Items.Add("Flag_NBiayaDD")
        CmbKolom.Items.Add("Flag_NPendapatanDD")
        CmbKolom.Items.Add("Diskon_Tingkat_Jual")
        CmbKolom.Items.Add("Diskon_Tingkat_Beli")
        CmbKolom.Items.Add("Style_Buku_Besar")
        CmbKolom.Items.Add("Diskon")
        CmbKolom.Items.Add("Persen_Diskon")

        CmbDiskonJual.Items.Clear()
        ' Index i in both discount-level lists stands for level i+1. BtnSimpan_Click stores
        ' SelectedIndex + 1 and TxtKode_Leave selects the stored value - 1, so the list order must
        ' not change.
        CmbDiskonJual.Items.Add("1 Tingkat")
        CmbDiskonJual.Items.Add("2 Tingkat")
        CmbDiskonJual.Items.Add("3 Tingkat")
        CmbDiskonJual.Items.Add("4 Tingkat")

        CmbDiskonBeli.Items.Clear()
        CmbDiskonBeli.Items.Add("1 Tingkat")
        CmbDiskonBeli.Items.Add("2 Tingkat")
        CmbDiskonBeli.Items.Add("3 Tingkat")
        CmbDiskonBeli.Items.Add("4 Tingkat")

        CmbBB.Items.Clear()
        ' Only the first letter of the chosen text is stored ("P" or "L"). TxtKode_Leave maps "P"
        ' back to index 0 and any other value to index 1.
        CmbBB.Items.Add("Potrait")
        CmbBB.Items.Add("Landscape")

        TxtKode.Text = ""
        TxtNama.Text = ""
        TxtAlamat.Text = ""
        TxtTelp.Text = ""
        TxtHP.Text = ""
        TxtEmail.Text = ""
        TxtDisc.Text = "0"
        TxtPDisc.Text = "0"
        TxtDir.Text = ""
        TxtValue.Text = ""


        ChkBeli.Checked = False
        ChkHPP.Checked = False
        ChkPajak.Checked = False
        ChkBiaya.Checked = False
        ChkPend.Checked = False
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub
    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub
    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        TxtKode.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves to TxtNama. Every character except the hyphen passes the filter below, so the
    ''' hyphen is the only key this box rejects.
    ''' </summary>
    Private Sub TxtKode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKode.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNama.Focus()
        End If
        If e.KeyChar <> "-" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Enter chains focus through the fields in this order: Kode, Nama, Alamat, Telp, HP, Email,
    ''' Dir, the five check boxes, the two discount combos, CmbBB, TxtDisc, TxtPDisc and finally
    ''' BtnSimpan.
    ''' </summary>
    Private Sub TxtNama_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtAlamat.Focus()
        End If
    End Sub
    Private Sub TxtAlamat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtTelp.Focus()
        End If
    End Sub
    Private Sub TxtTelp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTelp.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If
        ' And binds tighter than Or, so this reads as (digit) Or "-" Or backspace. Any other
        ' character, Enter included after the focus move above, has its KeyChar replaced.
        If e.KeyChar >= "0" And e.KeyChar <= "9" Or _
            e.KeyChar = "-" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Runs when the code box loses focus, and is also called directly by ListView1_DoubleClick. A
    ''' blank code leaves the form untouched. The code box is then rewritten with the value as
    ''' stored, so a lookup that matched regardless of case shows the stored spelling.
    ''' </summary>
    Private Sub TxtKode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKode.Leave
        If TxtKode.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Using RsTmp As SqlDataReader = Open("Select * From Perusahaan Where Kode_Perusahaan = '" + SqlText(TxtKode.Text) + "'", False)
            If RsTmp.Read() Then
                TxtKode.Text = RsTmp("Kode_Perusahaan")
                TxtNama.Text = RsTmp("Nama")
                TxtAlamat.Text = RsTmp("alamat")
                TxtTelp.Text = RsTmp("telepon")
                TxtHP.Text = RsTmp("hp")
                TxtEmail.Text = RsTmp("email")
                TxtDir.Text = RsTmp("direktur")
                ' Only an exact "Y" checks a box. Any other stored value, such as "T", leaves it
                ' unchecked, which mirrors the Y/T values BtnSimpan_Click writes.
                If RsTmp("flag_lrpembelian") = "Y" Then
                    ChkBeli.Checked = True
                Else
                    ChkBeli.Checked = False
                End If
                If RsTmp("flag_lrhpp") = "Y" Then
                    ChkHPP.Checked = True
                Else
                    ChkHPP.Checked = False
                End If
                If RsTmp("flag_lrpajak") = "Y" Then
                    ChkPajak.Checked = True
                Else
                    ChkPajak.Checked = False
                End If
                If RsTmp("flag_NBiayaDD") = "Y" Then
                    ChkBiaya.Checked = True
                Else
                    ChkBiaya.Checked = False
                End If
                If RsTmp("flag_NPendapatanDD") = "Y" Then
                    ChkPend.Checked = True
                Else
                    ChkPend.Checked = False
                End If
                ' Stored levels run from 1 to 4. For example, a stored 3 selects index 2, which is
                ' "3 Tingkat".
                CmbDiskonJual.SelectedIndex = RsTmp("diskon_tingkat_jual") - 1
                CmbDiskonBeli.SelectedIndex = RsTmp("diskon_tingkat_beli") - 1
                If RsTmp("style_buku_besar") = "P" Then
                    CmbBB.SelectedIndex = 0
                Else
                    CmbBB.SelectedIndex = 1
                End If
                TxtDisc.Text = RsTmp("diskon")
                TxtPDisc.Text = RsTmp("persen_diskon")
                ' Only UserLevel "1" may update or delete an existing row. Other levels see the
                ' record with BtnSimpan captioned "&Update" but disabled, so they cannot fall back
                ' to an insert either.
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
                ' The code is not found, so the typed code is kept and everything else is blanked.
                ' The combos are set to -1 so that BtnSimpan_Click's required checks force a
                ' choice before inserting.
                TxtNama.Text = ""
                TxtAlamat.Text = ""
                TxtTelp.Text = ""
                TxtEmail.Text = ""
                TxtDir.Text = ""
                TxtHP.Text = ""
                TxtDisc.Text = "0"
                TxtPDisc.Text = "0"
                ChkBeli.Checked = False
                ChkHPP.Checked = False
                ChkPajak.Checked = False
                ChkBiaya.Checked = False
                ChkPend.Checked = False
                CmbDiskonJual.SelectedIndex = -1
                CmbDiskonBeli.SelectedIndex = -1
                CmbBB.SelectedIndex = -1
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub
    ''' <summary>
    ''' Validates the required fields in on-screen order and stops at the first empty one, putting
    ''' focus there. It then converts the check boxes to Y/T and runs an INSERT or an UPDATE
    ''' depending on BtnSimpan's caption. Kosong finishes by reloading the grid.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKode.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKode.Focus()
            Exit Sub
        End If
        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNama.Focus()
            Exit Sub
        End If
        If TxtAlamat.Text.Trim.Length = 0 Then
            MessageBox.Show("Alamat perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtAlamat.Focus()
            Exit Sub
        End If
        If TxtTelp.Text.Trim.Length = 0 Then
            MessageBox.Show("Telepon perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtTelp.Focus()
            Exit Sub
        End If
        If TxtHP.Text.Trim.Length = 0 Then
            MessageBox.Show("HP perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHP.Focus()
            Exit Sub
        End If
        If TxtEmail.Text.Trim.Length = 0 Then
            MessageBox.Show("Email perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtEmail.Focus()
            Exit Sub
        End If
        If TxtDir.Text.Trim.Length = 0 Then
            MessageBox.Show("Direktur perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtDir.Focus()
            Exit Sub
        End If
        ' The discount combos are tested by their Text, while CmbBB below is tested by
        ' SelectedIndex. The effect is the same because nothing is selected after TxtKode_Leave
        ' clears them.
        If CmbDiskonJual.Text.Trim.Length = 0 Then
            MessageBox.Show("Diskon bertingkat jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbDiskonJual.Focus()
            Exit Sub
        End If
        If CmbDiskonBeli.Text.Trim.Length = 0 Then
            MessageBox.Show("Diskon bertingkat beli harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbDiskonBeli.Focus()
            Exit Sub
        End If
        If CmbBB.SelectedIndex = -1 Then
            MessageBox.Show("Style Buku Besar harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbBB.Focus()
            Exit Sub
        End If
        If TxtDisc.Text.Trim.Length = 0 Then
            MessageBox.Show("Maksimal diskon nominal harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtDisc.Focus()
            Exit Sub
        End If
        If TxtPDisc.Text.Trim.Length = 0 Then
            MessageBox.Show("Maksimal persen diskon harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPDisc.Focus()
            Exit Sub
        End If
        OpenConn()

        If ChkBeli.Checked = True Then
            LR1 = "Y"
        Else
            LR1 = "T"
        End If
        If ChkHPP.Checked = True Then
            LR2 = "Y"
        Else
            LR2 = "T"
        End If
        If ChkPajak.Checked = True Then
            LR3 = "Y"
        Else
            LR3 = "T"
        End If
        If ChkBiaya.Checked = True Then
            N1 = "Y"
        Else
            N1 = "T"
        End If
        If ChkPend.Checked = True Then
            N2 = "Y"
        Else
            N2 = "T"
        End If
        ' When the edited row is the company held in KodePerusahaan, its new discount levels and
        ' ledger style are copied into the shared variables as well. The comparison is an exact
        ' string match against the untrimmed, un-uppercased code box.
        If KodePerusahaan = TxtKode.Text Then
            FlagDiskonJual = CStr(CmbDiskonJual.SelectedIndex + 1)
            FlagDiskonBeli = CStr(CmbDiskonBeli.SelectedIndex + 1)
            StyleBB = Strings.Left(CmbBB.Text, 1)
        End If
        ' The caption decides the statement: "&Simpan" inserts and anything else updates. This is
        ' why TxtKode_Leave and Kosong must keep the caption in step with whether the code exists.
        If BtnSimpan.Text = "&Simpan" Then
            ' The code is trimmed and uppercased and the text fields are uppercased. The two
            ' levels are written unquoted as numbers, for example index 1 becomes 2, while the
            ' discount values are quoted after passing through ChangeDotToNothing and
            ' ChangeCommaToDot.
            Execute("Insert Into Perusahaan(Kode_Perusahaan,nama,Alamat,Telepon,hp,email,direktur,Flag_LRPembelian,Flag_LRHPP,Flag_LRPajak,Flag_NBiayaDD,Flag_NPendapatanDD,Diskon_Tingkat_Jual,Diskon_Tingkat_Beli,Style_buku_besar,Diskon,Persen_Diskon)Values('" _
            + SqlText(TxtKode.Text.Trim.ToUpper) + "','" _
            + SqlText(TxtNama.Text.ToUpper) + "','" _
            + SqlText(TxtAlamat.Text.ToUpper) + "','" _
            + SqlText(TxtTelp.Text.ToUpper) + "','" _
            + SqlText(TxtHP.Text.ToUpper) + "','" _
            + SqlText(TxtEmail.Text.ToUpper) + "','" _
            + SqlText(TxtDir.Text.ToUpper) + "','" _
            + LR1 + "','" + LR2 + "','" + LR3 + "','" + N1 + "','" + N2 + "'," _
            + CStr(CmbDiskonJual.SelectedIndex + 1) + "," + CStr(CmbDiskonBeli.SelectedIndex + 1) + ",'" _
            + Strings.Left(CmbBB.Text, 1) + "','" + SqlText(CStr(ChangeDotToNothing(TxtDisc.Text))) + "','" + SqlText(ChangeCommaToDot(TxtPDisc.Text)) + "')", False)
        Else
            ' The WHERE clause uses the code box as typed, without Trim or ToUpper. It relies on
            ' TxtKode_Leave having replaced that text with the stored code.
            Execute("Update Perusahaan Set nama = '" + SqlText(TxtNama.Text.ToUpper) + "'," _
            + "Alamat = '" + SqlText(TxtAlamat.Text.ToUpper) + "'," _
            + "telepon = '" + SqlText(TxtTelp.Text.ToUpper) + "'," _
            + "hp = '" + SqlText(TxtHP.Text.ToUpper) + "'," _
            + "Email = '" + SqlText(TxtEmail.Text.ToUpper) + "'," _
            + "direktur = '" + SqlText(TxtDir.Text.ToUpper) + "'," _
            + "flag_lrpembelian = '" + LR1 + "'," _
            + "flag_lrhpp = '" + LR2 + "'," _
            + "Flag_LRPajak = '" + LR3 + "'," _
            + "Flag_NBiayaDD = '" + N1 + "'," _
            + "Flag_NPendapatanDD = '" + N2 + "'," _
            + "Diskon_Tingkat_Jual = " + CStr(CmbDiskonJual.SelectedIndex + 1) + "," _
            + "Diskon_Tingkat_Beli = " + CStr(CmbDiskonBeli.SelectedIndex + 1) + "," _
            + "Style_Buku_Besar = '" + Strings.Left(CmbBB.Text, 1) + "'," _
            + "diskon = '" + SqlText(CStr(ChangeDotToNothing(TxtDisc.Text))) + "'," _
            + "persen_diskon = '" + SqlText(ChangeCommaToDot(TxtPDisc.Text)) + "'" _
            + " where kode_perusahaan = '" + SqlText(TxtKode.Text) + "'", False)
        End If

        CloseConn()
        Call Kosong()
        TxtKode.Focus()
    End Sub
    ''' <summary>
    ''' Returns True when TableName has at least one row whose kode_perusahaan equals Fields, and
    ''' shows the "still in use" message itself. The caller must open the connection first, because
    ''' this function does not.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " + TableName + " "
        SQL = SQL + "where kode_perusahaan = '" + SqlText(Fields) + "'"
        Using RsTmp As SqlDataReader = Open(SQL, False)
            If RsTmp.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," + Chr(13) + "karena masih dipakai di : " + TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        End Using
    End Function
    ''' <summary>
    ''' Asks for confirmation, then deletes only if Ketemu finds no row in Users with this code. A
    ''' blocked delete exits without calling Kosong, so the form keeps the record, while a delete or
    ''' a cancel resets the form.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Jawab As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jawab = vbYes Then
            OpenConn()
            If Ketemu("Users", TxtKode.Text) Then
                CloseConn()
                Exit Sub
            Else
                Execute("Delete From Perusahaan where Kode_Perusahaan = '" + SqlText(TxtKode.Text) + "'", False)
                CloseConn()
            End If
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Call Kosong()
        TxtKode.Focus()
    End Sub
    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless both a column and a search value are given. It then refills the grid
    ''' with rows whose chosen column contains the value anywhere, so searching Nama for "JAYA"
    ''' matches "SINAR JAYA ABADI". Rows are added in the same 17-column layout as Kosong.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Dim LVI As ListViewItem
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        ListView1.Items.Clear()
        Using RsTmp As SqlDataReader = Open("Select * From Perusahaan where " + CmbKolom.Text + " like '%" + SqlText(TxtValue.Text) + "%' order by Kode_Perusahaan", False)
            While (RsTmp.Read())
                LVI = ListView1.Items.Add(RsTmp("kode_perusahaan"))
                LVI.SubItems.Add(RsTmp("Nama"))
                LVI.SubItems.Add(RsTmp("Alamat"))
                LVI.SubItems.Add(RsTmp("Telepon"))
                LVI.SubItems.Add(RsTmp("hp"))
                LVI.SubItems.Add(RsTmp("Email"))
                LVI.SubItems.Add(RsTmp("Direktur"))
                LVI.SubItems.Add(RsTmp("Flag_LRPembelian"))
                LVI.SubItems.Add(RsTmp("Flag_LRHPP"))
                LVI.SubItems.Add(RsTmp("Flag_LRPajak"))
                LVI.SubItems.Add(RsTmp("Flag_NBiayaDD"))
                LVI.SubItems.Add(RsTmp("Flag_NPendapatanDD"))
                LVI.SubItems.Add(RsTmp("diskon_tingkat_jual"))
                LVI.SubItems.Add(RsTmp("diskon_tingkat_beli"))
                LVI.SubItems.Add(RsTmp("Style_Buku_Besar"))
                LVI.SubItems.Add(Format(RsTmp("Diskon"), "N0"))
                LVI.SubItems.Add(Format(RsTmp("persen_Diskon"), "N2"))
            End While
        End Using
        CloseConn()
    End Sub
    ''' <summary>
    ''' Enter here runs the search directly, passing the text box as sender.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            Call BtnCari_Click(TxtValue, e)
        End If
    End Sub
    ''' <summary>
    ''' Loads the focused row into the edit fields by copying its code and calling TxtKode_Leave,
    ''' which performs the lookup and sets the button modes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.Items.Count = 0 Then Exit Sub
        TxtKode.Text = ListView1.Items(ListView1.FocusedItem.Index).Text
        Call TxtKode_Leave(ListView1, e)
    End Sub
    Private Sub TxtEmail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtEmail.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtDir.Focus()
        End If
    End Sub
    Private Sub TxtDir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDir.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkBeli.Focus()
        End If
    End Sub
    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtEmail.Focus()
        End If
        If e.KeyChar >= "0" And e.KeyChar <= "9" Or _
        e.KeyChar = "-" Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub ChkBeli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkBeli.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkHPP.Focus()
        End If
    End Sub
    Private Sub ChkHPP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkHPP.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkPajak.Focus()
        End If
    End Sub
    Private Sub CmbDiskon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbDiskonJual.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbDiskonBeli.Focus()
        End If
    End Sub
    Private Sub ChkPajak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPajak.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkBiaya.Focus()
        End If
    End Sub
    Private Sub ChkBiaya_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkBiaya.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkPend.Focus()
        End If
    End Sub
    Private Sub ChkPend_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPend.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbDiskonJual.Focus()
        End If
    End Sub
    Private Sub CmbBB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBB.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtDisc.Focus()
        End If
    End Sub
    Private Sub CmbDiskonBeli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbDiskonBeli.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbBB.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only digits and backspace are accepted, so the nominal discount cannot contain separators or
    ''' a sign.
    ''' </summary>
    Private Sub TxtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPDisc.Focus()
        End If
        If e.KeyChar >= "0" And e.KeyChar <= "9" _
        Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Digits, "." and backspace are accepted. A value such as "12.5" is passed through
    ''' ChangeCommaToDot when it is saved.
    ''' </summary>
    Private Sub TxtPDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPDisc.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
        If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = "." _
        Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Doubles each single quote so that text can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. Nothing returns an empty string.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace("'", "''")
    End Function
End Class
