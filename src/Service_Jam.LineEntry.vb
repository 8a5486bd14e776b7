' Adds lines to a service job, either parts into LJual or services into LJasa, and keeps the
' totals current by calling HitungAll after each change. Each add follows the same steps: check
' permission through Grant_Oto, validate the entry fields, reject a duplicate row, then look up a
' floor price and ask for extra authorization if the entered price is below it. Service codes are
' looked up as the user types: LJasaCari is filled by code prefix or description, and a pick or an
' exact match copies the code and price into the entry fields. Double-clicking a part row removes
' it and loads it back into the fields for re-entry. Database access always runs between OpenConn
' and CloseConn and shares the form-level SQL, xSplit and Lv fields.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the part in the entry fields as a new LJual row. Validation and the duplicate check
    ''' run before any price lookup, and the fields are cleared only after the row is added and
    ''' totals are recalculated.
    ''' </summary>
    Private Sub ASK()
        If Not Grant_Oto("TAMBAH DATA SERVICE JAM BARANG", True) Then
            Exit Sub
        End If

        Dim Lv As ListViewItem

        ' Split on an empty string still gives a one-element array, so this line runs before the
        ' empty check without failing. The loop and the price lookup split the text again.
        xSplit = TxtNamaBarang.Text.Split("|")

        If TxtNamaBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        End If

        If TxtKodeBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKodeBarang.Focus()
            Exit Sub
        End If

        If TxtHJualBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtHJualBarang.Focus()
            Exit Sub
        End If

        ' Val returns 0 for the reset value "0" and for non-numeric text, so both count as a
        ' missing quantity.
        If TxtJlhBarang.Text.Trim.Length = 0 Or Val(TxtJlhBarang.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlhBarang.Focus()
            Exit Sub
        End If

        If TxtDiskonBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Diskon nominal harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtDiskonBarang.Focus()
            Exit Sub
        End If

        OpenConn()

        ' A row is a duplicate only when pipe fields 0–4 and 6 of the name match and field 5 of
        ' GetGalo2 also matches for this entry's TxtUrut and the row's column 6. The same part
        ' from a different source can therefore be added twice. TxtNamaBarang needs at least 7
        ' pipe fields and the GetGalo2 result at least 6, or the indexing throws.
        For i As Integer = 0 To LJual.Items.Count - 1
            xSplit = TxtNamaBarang.Text.Split("|")
            xSplit2 = LJual.Items(i).Text.Split("|")
            xSplit3 = GetGalo2(TxtUrut.Text).Split("|")
            xSplit4 = GetGalo2(LJual.Items.Item(i).SubItems(6).Text).Split("|")
            If xSplit(0).Trim = xSplit2(0).Trim And xSplit(1).Trim = xSplit2(1).Trim And xSplit(2).Trim = xSplit2(2).Trim And xSplit(3).Trim = xSplit2(3).Trim And xSplit(4).Trim = xSplit2(4).Trim And xSplit3(5).Trim = xSplit4(5).Trim And xSplit(6).Trim = xSplit2(6).Trim Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next

        ' kode_modal comes from field 5 of GetGalo2(TxtUrut), the same value the duplicate check
        ' compares, not from field 5 of the name.
        Dim Galo As String() = GetGalo2(TxtUrut.Text).Split("|")
        Dim BawahModal As Boolean = False

        xSplit = TxtNamaBarang.Text.Split("|")
        ' Single quotes in each key are doubled so the literal SQL stays well-formed.
        SQL = "select harga_beli from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and kode_modal = '" & Galo(5).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                ' If no barang row matches, BawahModal stays False and the sale goes ahead without
                ' the cost check.
                If ChangeDotToNothing(TxtHJualBarang.Text) < Dr.Item("harga_beli") Then
                    BawahModal = True
                End If
            End If
        End Using

        If BawahModal = True Then
            If Not Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) Then
                Exit Sub
            End If
        End If

        CloseConn()

        ' Column order is 0 name key, 1 code, 2 price, 3 quantity, 4 discount, 5 total, 6 urut, 7
        ' flag. LJual_DoubleClick and the duplicate loop read these indexes, so they must stay in
        ' step.
        Lv = LJual.Items.Add(TxtNamaBarang.Text)
        Lv.SubItems.Add(TxtKodeBarang.Text.Trim.ToUpper)
        ' N0 adds group separators. For example, 15000 becomes "15,000" or "15.000" depending on
        ' the culture. LJual_DoubleClick passes quantity, discount and total back through
        ' ChangeDotToNothing.
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtHJualBarang.Text), "N0"))
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtJlhBarang.Text), "N0"))
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtDiskonBarang.Text), "N0"))
        Lv.SubItems.Add(TxtTotalBarang.Text)
        Lv.SubItems.Add(TxtUrut.Text)
        Lv.SubItems.Add(TxtONBarang.Text)


        ' Totals are recalculated before the fields are reset, while the new row is already in
        ' LJual.
        HitungAll()

        TxtKodeBarang.Text = ""
        TxtNamaBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtScanBarang.Text = ""
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = "0"
        TxtUrut.Text = ""
        ' These are the form-level HBeli and HJual fields. ASK1 declares its own local HJual,
        ' which does not touch this one.
        HBeli = 0
        HJual = 0
        TxtONBarang.Text = "N"

        ' MessageBox.Show returns a DialogResult that is stored as text. Its Yes value equals
        ' vbYes, so the comparison still picks the Yes branch.
        Dim Ya As String = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ya = vbYes Then
            TxtKodeBarang.Focus()
        Else
            TabControl1.SelectedTab = TabPage4
            TxtKodeJasa.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Appends a service line to LJasa using the same steps as ASK. The duplicate check matches on
    ''' the service code only.
    ''' </summary>
    Private Sub ASK1()
        If Not Grant_Oto("TAMBAH DATA SERVICE JAM JASA", True) Then
            Exit Sub
        End If


        If TxtKodeJasa.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode jasa harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKodeJasa.Focus()
            Exit Sub
        End If

        If TxtHargaJasa.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtHargaJasa.Focus()
            Exit Sub
        End If

        If TxtJlhJasa.Text.Trim.Length = 0 Or Val(TxtJlhJasa.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlhJasa.Focus()
            Exit Sub
        End If

        If TxtDiskonJasa.Text.Trim.Length = 0 Then
            MessageBox.Show("Diskon jasa harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtDiskonJasa.Focus()
            Exit Sub
        End If

        OpenConn()

        Dim Lv As ListViewItem

        For i As Integer = 0 To LJasa.Items.Count - 1
            ' Stored rows hold the code trimmed and uppercased, so the input is normalized the
            ' same way before the comparison.
            If TxtKodeJasa.Text.Trim.ToUpper = LJasa.Items.Item(i).Text Then
                MessageBox.Show("Kode jasa sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKodeJasa.Focus()
                Exit Sub
            End If
        Next

        ' This local HJual hides the form-level field of the same name inside this method.
        Dim HJual As Boolean = False

        ' The floor for a service is its list price in jasa_service. Going below it needs the same
        ' authorization as selling a part below cost.
        SQL = "select harga from jasa_service where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_jasa = '" & TxtKodeJasa.Text.Replace("'", "''") & "'"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                If ChangeDotToNothing(TxtHargaJasa.Text) < Dr.Item("harga") Then
                    HJual = True
                End If
            End If
        End Using

        If HJual = True Then
            If Not Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) Then
                Exit Sub
            End If
        End If

        CloseConn()

        ' Columns are 0 code, 1 TxtKdJenis text, 2 price, 3 quantity, 4 discount, 5 total, 6 flag.
        ' This table has no urut column.
        Lv = LJasa.Items.Add(TxtKodeJasa.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtKdJenis.Text.Trim.ToUpper)
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtHargaJasa.Text), "N0"))
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtJlhJasa.Text), "N0"))
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtDiskonJasa.Text), "N0"))
        Lv.SubItems.Add(TxtTotalJasa.Text)
        Lv.SubItems.Add(TxtONJasa.Text)

        HitungAll()

        TxtKodeJasa.Text = ""
        TxtKdJenis.Text = ""
        TxtHargaJasa.Text = "0"
        TxtJlhJasa.Text = "0"
        TxtDiskonJasa.Text = "0"
        TxtTotalJasa.Text = "0"
        TxtONJasa.Text = "N"

        Dim Ya As String = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ya = vbYes Then
            TxtKodeJasa.Focus()
        Else
            TabControl1.SelectedTab = TabPage2
            BtnStart.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The Down arrow moves focus into the suggestion list so the user can pick an entry by
    ''' keyboard.
    ''' </summary>
    Private Sub TxtKodeJasa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeJasa.KeyDown
        If e.KeyCode = Keys.Down Then
            LJasaCari.Focus()
        End If
    End Sub

    Private Sub TxtKodeJasa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeJasa.KeyPress
        ' With an empty code, Enter sends focus to the description box. The Leave call then
        ' returns at once because the code is empty.
        If e.KeyChar = Chr(13) Then
            If TxtKodeJasa.Text.Trim.Length = 0 Then
                TxtKdJenis.Focus()
            End If
            TxtKodeJasa_Leave(TxtKodeJasa, e)
            LJasaCari.Visible = False
        End If
        ' Apostrophe keystrokes are dropped, so typed codes never contain a single quote.
        If e.KeyChar = Chr(39) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Resolves the typed code to an exact jasa_service row. It returns early while LJasaCari has
    ''' focus so that moving into the list does not trigger a lookup or the not-found message.
    ''' </summary>
    Private Sub TxtKodeJasa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeJasa.Leave
        If TxtKodeJasa.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        If LJasaCari.Focused Then
            Exit Sub
        End If

        OpenConn()

        SQL = "select kode_jasa,keterangan,harga from Jasa_service where kode_perusahaan = '" & KodePerusahaan & "' and kode_jasa = '" & TxtKodeJasa.Text.Replace("'", "''") & "'"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                ' Setting these texts raises the TextChanged handlers, which refill and show
                ' LJasaCari. The list is hidden after the If so that it ends up closed.
                TxtKodeJasa.Text = Dr.Item("kode_jasa")
                TxtKdJenis.Text = Dr.Item("keterangan")
                TxtHargaJasa.Text = Dr.Item("harga")
                TxtJlhJasa.Focus()
            Else
                MessageBox.Show("Kode jasa tidak ditemukan . . ! !", Judul)
                TxtKodeJasa.Text = ""
                TxtKdJenis.Text = ""
                TxtHargaJasa.Text = "0"
                TxtKodeJasa.Focus()
            End If
            LJasaCari.Visible = False
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Rebuilds the suggestion list on every keystroke. When parts are present, it first lists
    ''' prices from jasa_service_jenis_barang for the part types in LJual, then up to 50 general
    ''' services whose code starts with the typed text.
    ''' </summary>
    Private Sub TxtKodeJasa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeJasa.TextChanged
        If TxtKodeJasa.Text.Trim.Length = 0 Then
            LJasaCari.Visible = False
            Exit Sub
        End If

        LJasaCari.Visible = True

        OpenConn()

        LJasaCari.Items.Clear()

        Dim xxx As String
        ' The IN list is built from pipe field 1 of each part row. For rows "X|J1|…" and "X|J2|…",
        ' xxx becomes "('J1','J2'," and the Mid call trims it to "('J1','J2')". With no parts the
        ' IN query is skipped, because an empty list would be invalid SQL.
        If LJual.Items.Count <> 0 Then
            xxx = "("
            For i As Integer = 0 To LJual.Items.Count - 1
                xSplit = LJual.Items(i).Text.Split("|")
                xxx = xxx & "'" & xSplit(1).Trim.Replace("'", "''") & "',"
            Next
            xxx = Mid(xxx, 1, xxx.Trim.Length - 1) & ")"

            SQL = "select kode_jasa,kode_jenis,harga from jasa_service_jenis_barang "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_jasa like '" & TxtKodeJasa.Text.Replace("'", "''") & "%' and "
            SQL = SQL & "kode_jenis in " & xxx & " "
            SQL = SQL & "order by kode_jasa"
            Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
                Do While Dr.Read
                    ' Lv here is the form-level field, not a local.
                    Lv = LJasaCari.Items.Add(Dr.Item("kode_jasa"))
                    Lv.SubItems.Add(Dr.Item("kode_jenis"))
                    Lv.SubItems.Add(Format(Dr.Item("harga"), "N0"))
                Loop
            End Using
        End If

        SQL = "select top 50 kode_jasa,keterangan,harga from jasa_service where kode_perusahaan = '" & KodePerusahaan & "' and kode_jasa like '" & TxtKodeJasa.Text.Replace("'", "''") & "%' order by kode_jasa"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                Lv = LJasaCari.Items.Add(Dr.Item("kode_jasa"))
                ' General rows leave column 1 blank, so a pick from them clears TxtKdJenis.
                Lv.SubItems.Add("")
                Lv.SubItems.Add(Format(Dr.Item("harga"), "N0"))
            Loop
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Copies the focused suggestion into the entry fields. Column 1 holds a kode_jenis, a
    ''' description or a blank, depending on which query filled the row.
    ''' </summary>
    Private Sub LJasaCari_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJasaCari.DoubleClick
        Dim xKdJasa, xKdJenis, xHjual As String

        xKdJasa = LJasaCari.FocusedItem.Text
        xKdJenis = LJasaCari.FocusedItem.SubItems(1).Text
        xHjual = LJasaCari.FocusedItem.SubItems(2).Text

        TxtKodeJasa.Text = xKdJasa
        TxtKdJenis.Text = xKdJenis
        TxtHargaJasa.Text = xHjual
        TxtJlhJasa.Focus()
        ' The text assignments above re-show the list through TextChanged, so hiding it must come
        ' last.
        LJasaCari.Visible = False
    End Sub
    ''' <summary>
    ''' These TxtKetJasa handlers are wired to TxtKdJenis.
    ''' </summary>
    Private Sub TxtKetJasa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdJenis.KeyDown
        If e.KeyCode = Keys.Down Then
            LJasaCari.Focus()
        End If
    End Sub

    Private Sub TxtKetJasa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the description box runs the exact-code lookup on TxtKodeJasa's current
            ' text.
            TxtKodeJasa_Leave(TxtKdJenis, e)
            LJasaCari.Visible = False
        End If
        If e.KeyChar = Chr(39) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Searches by description with a contains match, returning at most 30 rows ordered by
    ''' description. Column 1 holds the description.
    ''' </summary>
    Private Sub TxtKetJasa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdJenis.TextChanged
        If TxtKdJenis.Text.Trim.Length = 0 Then
            LJasaCari.Visible = False
            Exit Sub
        End If

        LJasaCari.Visible = True

        OpenConn()

        LJasaCari.Items.Clear()

        SQL = "select top 30 kode_jasa,keterangan,harga from jasa_service where kode_perusahaan = '" & KodePerusahaan & "' and keterangan like '%" & TxtKdJenis.Text.Replace("'", "''") & "%' order by keterangan"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                Lv = LJasaCari.Items.Add(Dr.Item("kode_jasa"))
                Lv.SubItems.Add(Dr.Item("keterangan"))
                Lv.SubItems.Add(Format(Dr.Item("harga"), "N0"))
            Loop
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Rebuilds CmbMerk with a fixed first entry followed by the merk codes for the chosen jenis.
    ''' SelectedIndex -1 leaves nothing chosen.
    ''' </summary>
    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        OpenConn()

        CmbMerk.Items.Clear()
        CmbMerk.Items.Add("Merk Lain")

        SQL = "select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' order by kode_merk"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbMerk.Items.Add(Dr.Item("kode_merk"))
            Loop
        End Using
        CmbMerk.SelectedIndex = -1
    End Sub
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong(False)
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Only digits and backspace pass. Enter moves focus to CmbGCB, and the same filter then
    ''' swallows the Enter character.
    ''' </summary>
    Private Sub TxtTDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTDP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbGCB.Focus()
        End If
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    ''' <summary>
    ''' Every edit to TxtTDP, including a programmatic one, recalculates the totals.
    ''' </summary>
    Private Sub TxtTDP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTDP.TextChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Removes the focused part row and loads its values into the entry fields. It only comes back
    ''' into the list when it is added again through ASK.
    ''' </summary>
    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then
            Exit Sub
        End If

        If Not Grant_Oto("HAPUS DATA SERVICE JAM BARANG", True) Then
            Exit Sub
        End If

        If LJual.FocusedItem.SubItems(7).Text = "O" And Not Grant_Oto("HAPUS DATA SERVICE JAM BARANG", True) Then
            MessageBox.Show("Item barang yang diinput sales tidak dapat dihapus!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        TxtNamaBarang.Text = LJual.FocusedItem.Text
        TxtKodeBarang.Text = LJual.FocusedItem.SubItems(1).Text
        TxtHJualBarang.Text = LJual.FocusedItem.SubItems(2).Text
        ' Quantity, discount and total were stored N0-formatted, so they pass through
        ' ChangeDotToNothing before going back into the fields. The price is copied as shown.
        TxtJlhBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(3).Text)
        TxtDiskonBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(4).Text)
        TxtTotalBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(5).Text)
        ' Restoring TxtUrut lets the stock check in TxtJlhBarang_Leave and the duplicate check in
        ' ASK work on this row again.
        TxtUrut.Text = LJual.FocusedItem.SubItems(6).Text
        TxtScanBarang.Text = LJual.FocusedItem.SubItems(6).Text
        TxtONBarang.Text = LJual.FocusedItem.SubItems(7).Text

        LJual.FocusedItem.Remove()
        LBarang.Visible = False

        TxtKdBarang.Focus()

        HitungAll()
    End Sub

    ''' <summary>
    ''' Checks the quantity against sisa in purchase_details for the current urut, and resets it to
    ''' 0 if there is not enough stock. If no purchase row matches, no stock check is made.
    ''' </summary>
    Private Sub TxtJlhBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlhBarang.Leave
        If TxtJlhBarang.Text.Trim.Length = 0 Then
            TxtJlhBarang.Text = "0"
            Exit Sub
        End If

        OpenConn()
        SQL = "Select sisa from purchase_details where urut = '" & TxtUrut.Text.Replace("'", "''") & "'"
        Using Dr As SqlClient.SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                If ChangeDotToNothing(TxtJlhBarang.Text) > Dr.Item("sisa") Then
                    MessageBox.Show("Stock barang tidak mencukupi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtJlhBarang.Text = "0"
                    TxtJlhBarang.Focus()
                End If
            End If
        End Using
        CloseConn()
    End Sub

End Class
