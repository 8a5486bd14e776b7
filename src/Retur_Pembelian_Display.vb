' Implements a search screen for purchase returns. Two optional filters are offered: a date range
' on a chosen column, and a substring match on one of several columns. BtnCari_Click validates the
' filters and builds one SQL query that joins return headers, suppliers and return detail rows. It
' lists one row per return number in LvRetur. Clicking a row loads that return's detail lines into
' LvDetails, and double-clicking opens the Retur_Pembelian form on it. Enter keys walk focus
' through the filter controls and finally start the search.
Imports System.Data.SqlClient
Public Class Retur_Pembelian_Display

    ''' <summary>
    ''' Runs parallel to CmbTgl.Items: the entry at each index is the SQL column for the caption at
    ''' that index, so captions and columns must always be added in pairs.
    ''' </summary>
    Dim Arr1 As New ArrayList
    ''' <summary>
    ''' Runs parallel to CmbParam.Items in the same way. The prefixes a, b and c match the table
    ''' aliases of the query built in BtnCari_Click.
    ''' </summary>
    Dim Arr2 As New ArrayList
    ''' <summary>
    ''' True while the result list is being filled.
    ''' </summary>
    Dim Mencari As Boolean

    Private Sub Display_Data_Penjualan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ChkParam1.Focus()
    End Sub

    ''' <summary>
    ''' Sets the column widths, fills both filter combos with their column maps and starts with only
    ''' the date filter active.
    ''' </summary>
    Private Sub Display_Data_Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvRetur.Columns(0).Width = 113
        LvRetur.Columns(1).Width = 90
        LvRetur.Columns(2).Width = 268
        LvRetur.Columns(3).Width = 291
        LvRetur.Columns(4).Width = 85
        LvRetur.Columns(5).Width = 66
        LvRetur.Columns(6).Width = 60
        LvRetur.Columns(7).Width = 77
        LvRetur.Columns(8).Width = 95
        LvRetur.Columns(9).Width = 145
        LvRetur.Columns(10).Width = 145
        LvRetur.Columns(11).Width = 100
        LvRetur.Columns(12).Width = 60

        ' LvDetails gets 19 columns, one for each value LvRetur_Click adds per detail row, in the
        ' same order.
        LvDetails.Columns(0).Width = 60
        LvDetails.Columns(1).Width = 60
        LvDetails.Columns(2).Width = 144
        LvDetails.Columns(3).Width = 70
        LvDetails.Columns(4).Width = 70
        LvDetails.Columns(5).Width = 70
        LvDetails.Columns(6).Width = 150
        LvDetails.Columns(7).Width = 40
        LvDetails.Columns(8).Width = 60
        LvDetails.Columns(9).Width = 75
        LvDetails.Columns(10).Width = 60
        LvDetails.Columns(11).Width = 60
        LvDetails.Columns(12).Width = 60
        LvDetails.Columns(13).Width = 60
        LvDetails.Columns(14).Width = 60
        LvDetails.Columns(15).Width = 60
        LvDetails.Columns(16).Width = 60
        LvDetails.Columns(17).Width = 60
        LvDetails.Columns(18).Width = 70

        ' Clearing both boxes first makes the assignment to True below a real change, so
        ' CheckedChanged runs and enables the date controls.
        ChkParam1.Checked = False
        ChkParam2.Checked = False

        CmbTgl.Items.Clear()
        CmbTgl.Text = ""
        Arr1.Clear()
        CmbTgl.Items.Add("Tanggal") : Arr1.Add("a.Tanggal")

        CmbParam.Items.Clear()
        CmbParam.Text = ""
        Arr2.Clear()
        CmbParam.Items.Add("No_Retur_Beli") : Arr2.Add("a.no_retur_beli")
        CmbParam.Items.Add("Kode_Supplier") : Arr2.Add("b.kode_supplier")
        CmbParam.Items.Add("Nama_Supplier") : Arr2.Add("b.Nama")
        CmbParam.Items.Add("UserID") : Arr2.Add("a.UserID")
        CmbParam.Items.Add("Merk_Barang") : Arr2.Add("c.Kode_merk")
        CmbParam.Items.Add("Kode_Barang") : Arr2.Add("c.Kode_Barang")

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        TxtValue.Text = ""

        ' Each filter's controls stay disabled until its checkbox turns them on.
        CmbTgl.Enabled = False
        CmbParam.Enabled = False
        Tgl1.Enabled = False
        Tgl2.Enabled = False
        TxtValue.Enabled = False

        ChkParam1.Checked = True
        CmbTgl.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Enables the date filter and preselects its only column. When switched off, it clears the
    ''' selection and resets both dates to today, so a later search or re-check starts fresh.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkParam1.CheckedChanged
        If ChkParam1.Checked = True Then
            CmbTgl.Enabled = True
            Tgl1.Enabled = True
            Tgl2.Enabled = True
            CmbTgl.SelectedIndex = 0
        Else
            CmbTgl.Enabled = False
            Tgl1.Enabled = False
            Tgl2.Enabled = False
            CmbTgl.SelectedIndex = -1
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Enables the text filter and preselects the first column. When switched off, it clears the
    ''' column and the search text.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkParam2.CheckedChanged
        If ChkParam2.Checked = True Then
            CmbParam.Enabled = True
            TxtValue.Enabled = True
            CmbParam.SelectedIndex = 0
        Else
            CmbParam.Enabled = False
            TxtValue.Enabled = False
            CmbParam.SelectedIndex = -1
            TxtValue.Text = ""
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' The fill loop calls DoEvents, so another click or Enter can reach this handler
        ' mid-search. The flag makes such a call return at once.
        If Mencari Then Exit Sub
        If ChkParam1.Checked = False And ChkParam2.Checked = False Then
            MessageBox.Show("Pilih terlebih dahulu parameter pencarian data . . ! !", Judul)
            ChkParam1.Focus() : Exit Sub
        End If
        If ChkParam1.Checked = True Then
            If CmbTgl.SelectedIndex = -1 Then
                MessageBox.Show("Parameter pencarian per tanggal harus diisi . . ! !", Judul)
                CmbTgl.Focus() : Exit Sub
            End If
            ' Only an inverted range is refused and reset. Equal dates are accepted and select a
            ' single day, because BETWEEN includes both ends.
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode I tidak boleh lebih dari parameter II . . ! !", Judul)
                Tgl1.Value = Now.Date : Tgl2.Value = Now.Date : Exit Sub
            End If
        End If
        ' The checks on the other parameter run whenever that filter is on.
        If ChkParam2.Checked = True Then
            If CmbParam.SelectedIndex = -1 Then
                MessageBox.Show("Parameter lain harus diisi . . ! !", Judul)
                CmbParam.Focus() : Exit Sub
            End If
            If TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value parameter lain harus diisi . . ! !", Judul)
                TxtValue.Focus() : Exit Sub
            End If
        End If

        ' Because of the join with the detail table, a return with three detail rows comes back
        ' three times. The fill loop below collapses these repeats.
        SQL = "select a.*, b.nama "
        SQL = SQL + "from retur_pembelian a, suppliers b, retur_pembelian_details c "
        SQL = SQL + "where a.kode_perusahaan = c.kode_perusahaan and a.no_retur_beli = c.no_retur_beli and "
        SQL = SQL + "a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier and "
        SQL = SQL + "a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' "
        If ChkParam1.Checked Then
            ' The company condition always closes the WHERE clause, so this test does not find a
            ' trailing "WHERE " and AND is prefixed before each filter.
            If Not UCase(Strings.Right(SQL, 6)) = "WHERE " Then
                SQL = SQL + "AND "
            End If
            ' Both dates are written as yyyy-MM-dd literals. The column comes from Arr1 at the
            ' index selected in CmbTgl.
            SQL = SQL & Arr1(CmbTgl.SelectedIndex) & " between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        If ChkParam2.Checked Then
            If Not UCase(Strings.Right(SQL, 6)) = "WHERE " Then
                SQL = SQL + "AND "
            End If
            ' Matches the text anywhere in the chosen column. Single quotes are doubled, so the
            ' input ab'c becomes the literal '%ab''c%'.
            SQL = SQL & Arr2(CmbParam.SelectedIndex) & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
        End If

        ' Sorting by return number keeps all rows of one return adjacent. The fill loop needs this
        ' to show each return only once.
        SQL = SQL + "Order by a.no_retur_beli "
        ' Set only after validation passes. The Finally block clears it even if the query throws,
        ' so a failed search does not block later ones.
        Mencari = True
        Try
            Call OpenConn()

            LvRetur.Items.Clear() : LvDetails.Items.Clear()
            ' The result table is read under the name "MyTable".
            Ds = New DataSet : Ds = Binding(SQL, False)
            Dim NoFaktur As String = "", Baris As Integer = 0, JlhData As Integer = 0
            Dim LvItem As ListViewItem
            ' NoFaktur holds the previous row's return number, and a list item is added only when
            ' the current number differs. For example, rows R1, R1, R2 produce two items, and
            ' JlhData ends at 2.
            While Baris <= Ds.Tables("MyTable").Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                With Ds.Tables("MyTable").Rows(Baris)
                    If NoFaktur = .Item("no_retur_beli") Then
                    Else
                        LvItem = LvRetur.Items.Add(.Item("no_retur_beli"))
                        LvItem.SubItems.Add(Format((.Item("tanggal")), "yyyy-MM-dd"))
                        LvItem.SubItems.Add(.Item("kode_supplier") & " | " & .Item("nama"))
                        LvItem.SubItems.Add(.Item("keterangan"))
                        LvItem.SubItems.Add(.Item("userid"))
                        LvItem.SubItems.Add(.Item("flag_pakai"))
                        LvItem.SubItems.Add(.Item("flag_ppn"))
                        LvItem.SubItems.Add(Format((.Item("ppn")), "N0"))
                        LvItem.SubItems.Add(Format((.Item("gtotal")), "N0"))
                        LvItem.SubItems.Add(Format((.Item("tgl_input")), "dd-MMM-yyyy HH:mm:ss"))
                        ' tgl_update can be NULL, which shows as an empty cell instead of a
                        ' formatted date.
                        If IsDBNull((.Item("tgl_update"))) = True Then
                            LvItem.SubItems.Add("")
                        Else
                            LvItem.SubItems.Add(Format((.Item("tgl_update")), "dd-MMM-yyyy HH:mm:ss"))
                        End If
                        ' Only the value "1" means Potong Hutang. Any other jenis_retur value is
                        ' shown as Ganti Barang.
                        If .Item("jenis_retur") = "1" Then
                            LvItem.SubItems.Add("Potong Hutang")
                        Else
                            LvItem.SubItems.Add("Ganti Barang")
                        End If
                        LvItem.SubItems.Add(General_Class.CekNULL(.Item("kembali")))
                        JlhData = JlhData + 1
                    End If
                    NoFaktur = .Item("No_retur_beli")
                End With : Baris = Baris + 1
            End While
            CloseConn()
        Finally
            Mencari = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows the detail lines of the focused return. The return is looked up by company code and
    ''' return number, with quotes doubled in both values.
    ''' </summary>
    Private Sub LvRetur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvRetur.Click
        If LvRetur.Items.Count = 0 Then Exit Sub

        Call OpenConn()

        LvDetails.Items.Clear()
        SQL = "select * from retur_pembelian_details "
        SQL = SQL + "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_retur_beli = '" & Replace(LvRetur.FocusedItem.Text, "'", "''") & "'"

        Dim LvItem As ListViewItem

        ' The reader is disposed by Using when the loop ends. Each record fills one LvDetails row:
        ' amounts use N0 and discount percentages use N2.
        Using DReader As SqlDataReader = Open(SQL, False)
            While DReader.Read
                LvItem = LvDetails.Items.Add(DReader.Item("kode_stock_owner"))
                LvItem.SubItems.Add(DReader.Item("kode_jenis"))
                LvItem.SubItems.Add(DReader.Item("kode_merk"))
                LvItem.SubItems.Add(DReader.Item("kode_kategori"))
                LvItem.SubItems.Add(DReader.Item("kode_modal"))
                LvItem.SubItems.Add(DReader.Item("kode_supplier"))
                LvItem.SubItems.Add(DReader.Item("kode_barang"))
                LvItem.SubItems.Add(Format((DReader.Item("jumlah")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("harga")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("total")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("persen_diskon1")), "N2"))
                LvItem.SubItems.Add(Format((DReader.Item("nilai_diskon1")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("persen_diskon2")), "N2"))
                LvItem.SubItems.Add(Format((DReader.Item("nilai_diskon2")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("persen_diskon3")), "N2"))
                LvItem.SubItems.Add(Format((DReader.Item("nilai_diskon3")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("persen_diskon4")), "N2"))
                LvItem.SubItems.Add(Format((DReader.Item("nilai_diskon4")), "N0"))
                LvItem.SubItems.Add(Format((DReader.Item("diskon_nominal")), "N0"))
            End While
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Opens the return form as an MDI child and puts the focused return number into its number
    ''' field. It then calls that form's Leave handler directly, so the return loads as if the user
    ''' had typed the number and left the field.
    ''' </summary>
    Private Sub LvRetur_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvRetur.DoubleClick
        If LvRetur.Items.Count = 0 Then Exit Sub
        With My.Forms.Retur_Pembelian
            ' The edit form is placed inside the menu MDI window first and then shown.
            .MdiParent = My.Forms.Dynamic_Menu : .Show()
            .TxtNoFaktur.Text = LvRetur.FocusedItem.Text
            .TxtNoFaktur_Leave(LvRetur, e)
            .TxtNoFaktur.Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter (character 13) in the search text runs the same search as the button.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If Asc(e.KeyChar) = 13 Then Call BtnCari_Click(TxtValue, e)
    End Sub

    ''' <summary>
    ''' Enter moves to the date column combo, or skips to the second filter's checkbox when the date
    ''' filter is off.
    ''' </summary>
    Private Sub ChkParam1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If CmbTgl.Enabled = True Then
                CmbTgl.Focus()
            Else : ChkParam2.Focus() : End If
        End If
    End Sub

    ''' <summary>
    ''' Enter order for the date filter: column combo, start date, end date, then the search itself.
    ''' </summary>
    Private Sub CmbTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Tgl1.Focus()
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If Asc(e.KeyChar) = 13 Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If Asc(e.KeyChar) = 13 Then Call BtnCari_Click(Tgl2, e)
    End Sub

    ''' <summary>
    ''' Enter moves to the column combo, or straight to the search button when the text filter is
    ''' off.
    ''' </summary>
    Private Sub ChkParam2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If CmbParam.Enabled = True Then
                CmbParam.Focus()
            Else : BtnCari.Focus() : End If
        End If
    End Sub

    ''' <summary>
    ''' From the column combo, Enter moves to the search text, where a further Enter runs the
    ''' search.
    ''' </summary>
    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If Asc(e.KeyChar) = 13 Then TxtValue.Focus()
    End Sub
End Class
